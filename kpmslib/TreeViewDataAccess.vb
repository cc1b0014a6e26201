Imports System.Xml

''' <summary>
''' Saves a TreeView's nodes (Text and Tag) to an XML file and loads them back:
''' TreeViewData/Nodes/TreeNode with Text, Tag and Nodes elements.
''' </summary>
Public Module TreeViewDataAccess

    Public Sub SaveTreeViewData(ByVal treeView As TreeView, ByVal szPath As String)
        Dim doc As New XmlDocument
        Dim root As XmlElement = doc.CreateElement("TreeViewData")
        doc.AppendChild(root)
        SaveNodes(doc, root, treeView.Nodes)
        doc.Save(szPath)
    End Sub

    Private Sub SaveNodes(ByVal doc As XmlDocument, ByVal parent As XmlElement, ByVal nodes As TreeNodeCollection)
        Dim list As XmlElement = doc.CreateElement("Nodes")
        parent.AppendChild(list)
        For Each node As TreeNode In nodes
            Dim item As XmlElement = doc.CreateElement("TreeNode")
            item.AppendChild(doc.CreateElement("Text")).InnerText = node.Text
            If node.Tag IsNot Nothing Then
                item.AppendChild(doc.CreateElement("Tag")).InnerText = node.Tag.ToString()
            End If
            list.AppendChild(item)
            SaveNodes(doc, item, node.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the tree's nodes with the file's.
    ''' </summary>
    Public Sub LoadTreeViewData(ByVal treeView As TreeView, ByVal szPath As String)
        Dim doc As New XmlDocument
        doc.Load(szPath)
        treeView.BeginUpdate()
        Try
            treeView.Nodes.Clear()
            LoadNodes(doc.SelectSingleNode("/TreeViewData/Nodes"), treeView.Nodes)
        Finally
            treeView.EndUpdate()
        End Try
    End Sub

    Private Sub LoadNodes(ByVal list As XmlNode, ByVal nodes As TreeNodeCollection)
        If list Is Nothing Then Exit Sub
        For Each item As XmlNode In list.SelectNodes("TreeNode")
            Dim node As TreeNode = nodes.Add(item.SelectSingleNode("Text").InnerText)
            Dim tag As XmlNode = item.SelectSingleNode("Tag")
            If tag IsNot Nothing Then
                node.Tag = tag.InnerText
            End If
            LoadNodes(item.SelectSingleNode("Nodes"), node.Nodes)
        Next
    End Sub

End Module
