' Sends the search text as the "query" parameter of a "SearchKey" request via kpmslib.FireHTTP to
' szHttpPath, then loads the reply as XML. Each searchResultTable node becomes one lvSearchDoc row
' showing the file name, its parent folder name and its plaintext attribute. The two menu handlers
' read columns of the first selected row and only show them in a message box.
Imports System.Xml

Public Class frmSearchEngine

    Public szUserID As String
    Public szHttpPath As String
    Private nodeList As XmlNodeList

    Private Sub blSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles blSearch.Click
        Dim wc As New System.Net.WebClient()
        Dim szResult As String = Nothing
        lvSearchDoc.Items.Clear()

        ' The list is cleared before this check, so a blank criterion leaves it empty.
        If txtCriteria.Text.Trim = "" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        wc.QueryString.Add("query", txtCriteria.Text)
        If kpmslib.FireHTTP(wc, szHttpPath, "SearchKey", szResult) Then
            Dim xmlDOCReader As XmlDocument = XmlHelper.CreateXmlDocument()

            xmlDOCReader.LoadXml(szResult)

            Dim pathINDEX As Integer
            Dim Item As New ListViewItem
            Dim pathARRAY() As String
            Dim lastINDEX As Integer

            nodeList = xmlDOCReader.SelectNodes("/searchResultRoot/searchResultTable")
            pathARRAY = XmlHelper.GetAttributeArray(nodeList, "path")
            Dim description() As String = XmlHelper.GetAttributeArray(nodeList, "plaintext")
            Dim i As Integer
            Dim path As String

            ' For path "a\proj\doc.txt", pathINDEX is 6, so the row text is "doc.txt",
            ' pathARRAY(i) becomes "a\proj" and the second column is "proj".
            For i = 0 To nodeList.Count - 1
                path = pathARRAY(i)
                pathINDEX = path.LastIndexOf("\")
                pathARRAY(i) = path.Substring(0, pathINDEX)
                Item = lvSearchDoc.Items.Add(path.Substring(pathINDEX + 1, path.Length - pathINDEX - 1), i)
                lastINDEX = pathARRAY(i).LastIndexOf("\")
                Item.SubItems.Add(pathARRAY(i).Substring(lastINDEX + 1, pathARRAY(i).Length - lastINDEX - 1))
                Item.SubItems.Add(description(i))
            Next
        Else
            MessageBox.Show(szResult)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmOpenProject.Click
        If lvSearchDoc.SelectedItems.Count = 0 Then Exit Sub
        ' SubItems(1) is the parent folder column filled during the search.
        Dim szProject As String = lvSearchDoc.SelectedItems(0).SubItems(1).Text
        MessageBox.Show(szProject)
    End Sub

    Private Sub cmRetrieveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmRetrieveFile.Click
        If lvSearchDoc.SelectedItems.Count = 0 Then Exit Sub
        Dim filename As String = lvSearchDoc.SelectedItems(0).SubItems(0).Text
        MessageBox.Show(filename)
    End Sub
End Class
