Imports System.Xml

''' <summary>
''' XML helpers, called both as XmlHelper.X and unqualified.
''' </summary>
Public Module XmlHelper

    Public Function CreateXmlDocument() As XmlDocument
        Return New XmlDocument()
    End Function

    Public Sub CreateAttribute(ByVal node As XmlNode, ByVal szName As String, ByVal szValue As String)
        Dim attr As XmlAttribute = node.OwnerDocument.CreateAttribute(szName)
        attr.Value = If(szValue, "")
        node.Attributes.Append(attr)
    End Sub

    ''' <summary>
    ''' One entry per node: the attribute's value, or "" where the node lacks it.
    ''' </summary>
    Public Function GetAttributeArray(ByVal nodes As XmlNodeList, ByVal szName As String) As String()
        Dim values(nodes.Count - 1) As String
        For i As Integer = 0 To nodes.Count - 1
            Dim attr As XmlAttribute = nodes(i).Attributes(szName)
            values(i) = If(attr Is Nothing, "", attr.Value)
        Next
        Return values
    End Function

    ''' <summary>
    ''' The field of each node that szXPath selects, read from its attribute or else its child
    ''' element; Nothing when no node is selected.
    ''' </summary>
    Public Function QueryField(ByVal doc As XmlDocument, ByVal szXPath As String, ByVal szField As String) As String()
        Dim nodes As XmlNodeList = doc.SelectNodes(szXPath)
        If nodes.Count = 0 Then Return Nothing
        Dim values(nodes.Count - 1) As String
        For i As Integer = 0 To nodes.Count - 1
            Dim attr As XmlAttribute = nodes(i).Attributes(szField)
            Dim child As XmlNode = nodes(i).SelectSingleNode(szField)
            If attr IsNot Nothing Then
                values(i) = attr.Value
            ElseIf child IsNot Nothing Then
                values(i) = child.InnerText
            Else
                values(i) = ""
            End If
        Next
        Return values
    End Function

End Module
