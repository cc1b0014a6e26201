' Lets the user choose which sibling project folders are sub-projects of a project, and stores
' that choice in the project's summary XML. GetProjects must run first. It saves the project ID
' and data path in fields, fills the selected list from the caller's names, and fills the
' available list from the directories next to the project folder. The add and remove buttons move
' items between the two lists. Closing writes the selected list through WriteSubProject and, only
' if that succeeds, copies the results into public fields the caller reads after the form closes.
Imports System.Xml
Imports System.IO
Imports jaltavan.SkinControls

Public Class frmSubProject

    ''' <summary>
    ''' Saved by GetProjects and used by btClose_Click for the write, so closing before GetProjects
    ''' runs writes with empty values.
    ''' </summary>
    Dim szProjectIDV As String
    Dim szDataPathV As String
    ''' <summary>
    ''' Set when WriteSubProject's write throws, which lets btClose_Click keep the form open.
    ''' </summary>
    Dim bWriteFailed As Boolean = False
    ''' <summary>
    ''' Results for the caller after btClose_Click; btCancel_Click leaves them at their previous
    ''' values.
    ''' </summary>
    Public bDetails As Boolean = False
    Public bLink As Boolean = False
    ''' <summary>
    ''' btClose_Click gives this one more slot than there are selections, so nProjectSize holds the
    ''' real count.
    ''' </summary>
    Public szProjects() As String
    Public nProjectSize As Integer


    Private Sub SubProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbSummary.Checked = True
    End Sub

    Public Sub GetProjects(ByVal szProjectID As String, ByVal szDataPath As String, ByVal szMode As String, ByVal nSize As Integer, ByVal szSubProject() As String)
        Dim nII As Integer
        Dim bFound As Boolean
        Dim dirDataPath As DirectoryInfo
        Dim dirInfo() As DirectoryInfo
        Dim subdirInfo As DirectoryInfo
        Dim nPos As Integer
        Try

            Cursor = Cursors.WaitCursor
            szProjectIDV = szProjectID
            szDataPathV = szDataPath

            ' Only Offline mode loads anything; any other mode leaves both lists empty.
            If szMode = "Offline" Then

                ' nSize must not exceed the array's length, or the index throws and the catch
                ' shows the directory error.
                For nII = 0 To nSize - 1

                    ListSelected.Items.Add(szSubProject(nII))

                Next


                ' Cuts the path back to the folder above the project, e.g. "C:\Data\P1" with "P1"
                ' gives nPos 8 and "C:\Data\"; a match at position 0 or no match leaves the path
                ' unchanged.
                nPos = szDataPath.LastIndexOf(szProjectID)
                If nPos > 0 And szProjectID <> "" Then
                    szDataPath = szDataPath.Substring(0, nPos)
                End If

                dirDataPath = New DirectoryInfo(szDataPath)
                dirInfo = dirDataPath.GetDirectories
                bFound = False
                nII = 0

                For Each subdirInfo In dirInfo


                    bFound = False
                    For nII = 0 To ListSelected.Items.Count - 1
                        If ListSelected.Items(nII) = subdirInfo.Name Then
                            bFound = True
                        End If
                    Next

                    ' A sibling folder is offered only if it is not already selected and is not
                    ' the project itself.
                    If bFound = False And subdirInfo.Name <> szProjectID Then

                        ListProjects.Items.Add(subdirInfo.Name)

                    End If

                Next


            End If

        Catch ex As Exception
            MessageBox.Show(g_res.GetString("UnableReadDirectory", g_culture1) & ex.ToString)
        End Try

        ' Also runs after the catch, so the wait cursor is reset after a failure too.
        Cursor = Cursors.Default

    End Sub

    Public Sub WriteSubProject(ByVal szProjectID As String, ByVal szDataPath As String)
        bWriteFailed = False
        Try

            Dim XmlData1 As XmlDocument
            XmlData1 = XmlHelper.CreateXmlDocument()
            Dim XmlNodeName As XmlNode
            Dim XmlRoot As XmlNode
            Dim XmlNodeList As XmlNodeList
            Dim szFilePath As String = szDataPath.Trim & "\" & szProjectID & "_summary.xml"
            Dim nII As Integer

            ' When the summary file is missing nothing is written and bWriteFailed stays False, so
            ' closing still goes ahead.
            If File.Exists(szFilePath) Then
                nII = 0
                XmlData1.Load(szFilePath)
                XmlRoot = XmlData1.SelectSingleNode("/ProjectRoot")
                XmlNodeList = XmlData1.SelectNodes("/ProjectRoot/SubProject")

                ' Old SubProject entries are removed first, so the file ends up holding just the
                ' current selected list.
                If XmlNodeList.Count > 0 Then

                    For nII = 0 To XmlNodeList.Count - 1
                        XmlData1.DocumentElement.RemoveChild(XmlNodeList.Item(nII))

                    Next

                End If

                For nII = 0 To ListSelected.Items.Count - 1
                    XmlNodeName = XmlData1.CreateElement("SubProject")
                    XmlHelper.CreateAttribute(XmlNodeName, "Name", ListSelected.Items(nII))
                    XmlRoot.AppendChild(XmlNodeName)

                Next
                XmlData1.Save(szFilePath)
            End If

        Catch ex As Exception

            bWriteFailed = True
            SendPCInfo(App.bConnected, ex.ToString)


        End Try

    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim nII As Integer
        Try

            ' The selected items are taken before any is moved, since a removal can clear the
            ' selection being read.
            Dim aSelected(ListProjects.SelectedItems.Count - 1) As Object
            ListProjects.SelectedItems.CopyTo(aSelected, 0)
            For nII = 0 To aSelected.Length - 1
                ListSelected.Items.Add(aSelected(nII))
                ListProjects.Items.Remove(aSelected(nII))
            Next
        Catch ex As Exception
            SendPCInfo(App.bConnected, ex.ToString)

        End Try

    End Sub

    Private Sub btRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRemove.Click
        Dim nII As Integer
        Try

            ' Same pattern as in btAdd_Click: the selected items are taken first, then moved.
            Dim aSelected(ListSelected.SelectedItems.Count - 1) As Object
            ListSelected.SelectedItems.CopyTo(aSelected, 0)
            For nII = 0 To aSelected.Length - 1
                ListProjects.Items.Add(aSelected(nII))
                ListSelected.Items.Remove(aSelected(nII))
            Next


        Catch ex As Exception
            SendPCInfo(App.bConnected, ex.ToString)

        End Try

    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Dim nII As Integer
        Try


            WriteSubProject(szProjectIDV, szDataPathV)
            ' On failure the form stays open and the result fields keep their old values.
            If bWriteFailed Then Exit Sub
            ReDim szProjects(ListSelected.Items.Count)

            For nII = 0 To ListSelected.Items.Count - 1
                szProjects(nII) = ListSelected.Items(nII).ToString
            Next

            nProjectSize = ListSelected.Items.Count
            bDetails = rbDetails.Checked
            bLink = ckLinkProject.Checked

            Me.Close()
        Catch ex As Exception
            SendPCInfo(App.bConnected, ex.ToString)

        End Try
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Public Function GetSubProjects(ByVal szProjectID As String, ByVal szDataPath As String, ByRef szSubProjects() As String) As Integer
        Try
            Dim XmlData As XmlDocument
            Dim nPos As Integer
            Dim XmlNodeList As XmlNodeList = Nothing
            Dim szFilePath As String
            ' WriteSubProject uses the folder as given, but this cuts the path back before the
            ' last occurrence of the ID and then appends the ID folder again.
            nPos = szDataPath.LastIndexOf(szProjectID)

            If nPos > 0 And szProjectID <> "" Then
                szDataPath = szDataPath.Substring(0, nPos)
            End If

            XmlData = XmlHelper.CreateXmlDocument()

            ' e.g. "C:\Data\" and "P1" give "C:\Data\P1\P1_summary.xml".
            szFilePath = szDataPath & szProjectID & "\" & szProjectID & "_summary.xml"
            If File.Exists(szFilePath) Then
                XmlData.Load(szFilePath)
                XmlNodeList = XmlData.SelectNodes("/ProjectRoot/SubProject")

                ' szSubProjects is only replaced when entries exist; otherwise the caller's array
                ' is left as it was.
                If XmlNodeList.Count > 0 Then
                    szSubProjects = XmlHelper.GetAttributeArray(XmlNodeList, "Name")
                End If

            End If

            ' Returns 0 when the file is missing or on error, otherwise the number of SubProject
            ' nodes.
            If XmlNodeList Is Nothing Then Return 0
            Return XmlNodeList.Count()

        Catch ex As Exception
            SendPCInfo(App.bConnected, ex.ToString)
            Return 0
        End Try


    End Function

End Class
