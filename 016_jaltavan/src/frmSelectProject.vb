' Lists projects for the user to open and records the choice in shared globals. Offline, the list
' comes from the subfolders of a local data directory; online, it comes from a project summary
' fetched over HTTP. Load reads the base data path from the registry, creates the local or remote
' subfolder and fills the list view. Selecting, by double-click or button, sets the project ID and
' path globals; online it first loads the role's access rights into the main form, and writes a
' summary file if none exists yet. In report mode the list shows checkboxes and selection gathers
' the checked names into szReport instead. blCancel stays True unless SelectProject reaches its
' end, so it tells the caller after closing whether a choice was made.
Imports System.IO
Imports System.Xml
Imports System.Net
Imports Microsoft.Win32

Public Class frmSelectProject
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Registry data path plus "\local" or "\remote" after Load; after a single-project selection
    ''' it holds that project's own folder.
    ''' </summary>
    Public szDataDirectory As String
    Public blCancel As Boolean
    ''' <summary>
    ''' Must be set before the form loads, because Load copies it into CheckBoxes and SelectProject
    ''' branches on it.
    ''' </summary>
    Public blReport As Boolean
    ''' <summary>
    ''' Holds the names of checked rows in report mode; only the first nReport entries are filled.
    ''' </summary>
    Public szReport() As String
    Public nReport As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region
    ''' <summary>
    ''' Summary rows from the last remote fetch; row i of the list view comes from node i.
    ''' </summary>
    Public nodeList As XmlNodeList

#Region "Form Event"
    Private Sub SelectProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Offline rows carry only a folder name and two folder times, so the four columns for
            ' server fields are dropped; online the columns are retitled to match the six subitems
            ' CheckRemoteData adds.
            If gtxt_CurrentMode = "Offline" Then
                lvProject.Columns.Remove(chProjectStatus)
                lvProject.Columns.Remove(chCompletion)
                lvProject.Columns.Remove(chProjectPriority)
                lvProject.Columns.Remove(chProjectOwner)
            Else
                chProjectCreation.Text = "Expected Start Date"
                chDesc.Text = "Expected Completion Date"
                chProjectStatus.Text = "Actual Start Date"
                chCompletion.Text = "Actual Completion Date"
                chProjectPriority.Text = "Percentage of Completion"
                chProjectOwner.Text = "Your Project Role"
            End If

            Dim szRegError As String = ""

            ' check default path
            szDataDirectory = RegValue(RegistryHive.LocalMachine, "SOFTWARE\RealProject", "DataPath", szRegError)
            ' gtxt_ProjectPath keeps the base path without the mode suffix, because SelectProject
            ' appends "\remote\" or "\local\" to it itself.
            gtxt_ProjectPath = szDataDirectory

            If CheckDirectory(szDataDirectory) = False Then
                CreateDirectory(szDataDirectory)
            End If

            If gtxt_CurrentMode = "Offline" Then
                szDataDirectory += "\local"

                If CheckDirectory(szDataDirectory) = False Then
                    CreateDirectory(szDataDirectory)
                End If
                CheckLocalData()
            Else
                szDataDirectory += "\remote"

                If CheckDirectory(szDataDirectory) = False Then
                    CreateDirectory(szDataDirectory)
                End If

                CheckRemoteData()
            End If

            ' This is set after the list is filled, and also when loading fails, so closing the
            ' window any other way counts as cancelled. Only SelectProject clears it.
            blCancel = True
            lvProject.CheckBoxes = blReport
        Catch ex As Exception

            ' A failed load also counts as cancelled, so the caller opens no project.
            blCancel = True
            SendPCInfo(bConnected, ex.ToString)

        End Try
    End Sub
#End Region

    '########################################################################################    
#Region "Check Local and Remote Directory"
    ''' <summary>
    ''' Each subfolder of the local data directory is one project; the row text is the folder name,
    ''' followed by its creation and last access times as text.
    ''' </summary>
    Private Sub CheckLocalData()

        Try
            Dim dirDataDirectory As New DirectoryInfo(szDataDirectory)
            Dim dirArray() As DirectoryInfo = dirDataDirectory.GetDirectories()
            Dim dirChild As DirectoryInfo
            Dim lstItem1 As ListViewItem
            Dim i As Integer

            ' add to list view
            lstItem1 = New ListViewItem
            i = 0
            For Each dirChild In dirArray
                lstItem1 = lvProject.Items.Add(dirChild.Name, i)
                lstItem1.SubItems.Add(dirChild.CreationTime)
                lstItem1.SubItems.Add(dirChild.LastAccessTime)
                i = i + 1
            Next

            ' Columns(2).ListView is the list view itself, so these lines set descending order on
            ' the whole list; with no custom sorter the list sorts by item text, which is the
            ' folder name.
            lvProject.Columns(2).ListView.Sorting = SortOrder.Descending
            lvProject.Columns(2).ListView.Sort()
            lvProject.Sort()

        Catch ex As Exception
            MessageBox.Show(g_res.GetString("UnableReadDirectory", g_culture1) + ex.ToString)
        End Try
    End Sub

    Private Sub CheckRemoteData()

        Dim i As Integer = 0
        Dim wClient As WebClient
        Dim szTemp As String = ""

        Try
            wClient = New WebClient

            ' Action 6 with empty criteria and the user's login asks the "Project" endpoint for
            ' this user's projects. On failure szTemp holds the text to show; on success it is
            ' parsed as XML.
            wClient.QueryString.Add("Action", CStr(6))
            wClient.QueryString.Add("criteria", "")
            wClient.QueryString.Add("login", gtxt_userid)

            If FireHTTP(wClient, gtxt_httpsite, "Project", szTemp) = False Then
                MessageBox.Show(szTemp)
                Exit Sub
            End If

            Dim xmldoc As XmlDocument
            xmldoc = XmlHelper.CreateXmlDocument
            Dim lstItem As ListViewItem
            lstItem = New ListViewItem

            xmldoc.LoadXml(szTemp)
            ' Each summaryTable element is one project, and its attributes are read into arrays
            ' indexed by node position. Subitem order matters because SelectProject reads
            ' SubItems(1) and (2) as the expected dates and SubItems(6) as the role.
            nodeList = xmldoc.SelectNodes("/summaryRoot/summaryTable")

            Dim szPid() As String = XmlHelper.GetAttributeArray(nodeList, "pid")
            Dim szExpectedStartDate() As String = XmlHelper.GetAttributeArray(nodeList, "expectedstartdate")
            Dim szExpectedCompletionDate() As String = XmlHelper.GetAttributeArray(nodeList, "expectedcompletiondate")
            Dim szActualStartDate() As String = XmlHelper.GetAttributeArray(nodeList, "actualstartdate")
            Dim szActualCompletionDate() As String = XmlHelper.GetAttributeArray(nodeList, "actualcompletiondate")
            Dim szPercentageOfCompletion() As String = XmlHelper.GetAttributeArray(nodeList, "percentageofcompletion")
            Dim szRole() As String = XmlHelper.GetAttributeArray(nodeList, "role")

            For i = 0 To nodeList.Count - 1
                lstItem = lvProject.Items.Add(szPid(i), i)
                lstItem.SubItems.Add(szExpectedStartDate(i))
                lstItem.SubItems.Add(szExpectedCompletionDate(i))
                lstItem.SubItems.Add(szActualStartDate(i))
                lstItem.SubItems.Add(szActualCompletionDate(i))
                lstItem.SubItems.Add(szPercentageOfCompletion(i))
                lstItem.SubItems.Add(szRole(i))
            Next
        Catch ex As Exception
            ' Errors here are only reported through SendPCInfo, leaving the list partly filled or
            ' empty.
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

#End Region
    '########################################################################################    
#Region "Get Access Right"

    ''' <summary>
    ''' Returns True only after the ACL is read; on an HTTP failure or any exception it keeps the
    ''' Boolean default False, which makes SelectProject stop.
    ''' </summary>
    Private Function GetAccessRight() As Boolean
        Dim i As Integer 'rows
        Dim j As Integer ' columns
        Dim nPos As Integer
        Dim xmlTree As Xml.XmlNodeList
        Dim xmlElem As Xml.XmlElement
        Dim szTemp As String
        Dim xmldoc As XmlDocument
        Dim webClient As WebClient
        Dim szRole() As String
        Dim szACL() As String

        Try
            webClient = New WebClient
            szTemp = ""

            ' Action 4 sends the selected project ID, the login and the row's role to the "Role"
            ' endpoint.
            webClient.QueryString.Add("Action", CStr(4))
            webClient.QueryString.Add("criteria", "")
            webClient.QueryString.Add("pid", gtxt_ProjectID)
            webClient.QueryString.Add("login", gtxt_userid)
            webClient.QueryString.Add("role", gtxt_ProjectRole)

            If FireHTTP(webClient, gtxt_httpsite, "Role", szTemp) = False Then
                MessageBox.Show(szTemp)
                Exit Function
            End If

            xmldoc = XmlHelper.CreateXmlDocument()
            xmldoc.LoadXml(szTemp)
            xmlTree = xmldoc.SelectNodes("/roleRoot/roleTable")

            szRole = XmlHelper.GetAttributeArray(xmlTree, "role")
            szACL = XmlHelper.GetAttributeArray(xmlTree, "ACL")

            ' The first roleTable's ACL string is copied one character at a time into
            ' szAccessRights, 15 rows by 4 columns, row by row: nPos starts at 0, so character
            ' index 4 lands in (2,1). A string shorter than 60 characters makes Substring throw,
            ' and the function then returns False.
            For i = 1 To 15 Step 1
                For j = 1 To 4 Step 1
                    App.frmMain.szAccessRights(i, j) = szACL(0).Substring(nPos, 1) ' substring will start with 0 thats why it is nPos and not nPos+1
                    nPos = nPos + 1
                Next
            Next
            GetAccessRight = True
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
#End Region

    '########################################################################################    
#Region "Event Handler"
    Private Sub lvProject_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvProject.DoubleClick
        SelectProject()
    End Sub

    ''' <summary>
    ''' Opens the create form modelessly; this form stays open.
    ''' </summary>
    Private Sub btCreateProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmCreateProject

        frm.Show()
    End Sub

    Private Sub btSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmSearch

        frm.Show()
    End Sub

    Private Sub btSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelect.Click
        SelectProject()
    End Sub

    ''' <summary>
    ''' Setting blCancel again keeps cancel explicit even though Load already set it.
    ''' </summary>
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        blCancel = True
        Me.Close()
    End Sub
#End Region

    '########################################################################################    
#Region "Select Project Process"
    Private Sub SelectProject()
        Dim szTemp As String
        Dim nIndex As Integer
        Dim i As Integer
        ' szBasePath saves the base path so the catch can restore it, because gtxt_ProjectPath is
        ' extended in place below.
        Dim szBasePath As String = gtxt_ProjectPath

        If blReport = False Then
            Try
                If lvProject.SelectedIndices.Count = 0 Then Exit Sub

                ' Row text is the project ID: the folder name offline, the pid online. szTemp
                ' keeps subitem 1, the expected start date online.
                gtxt_ProjectID = lvProject.SelectedItems(0).Text
                szTemp = lvProject.SelectedItems(0).SubItems(1).Text
                App.frmMain.tvProject1.Nodes(0).Nodes(0).Text = gtxt_ProjectID

                If gtxt_CurrentMode = "Online" Then
                    If CheckDirectory(gtxt_ProjectPath + "\remote") = False Then
                        CreateDirectory(gtxt_ProjectPath + "\remote")
                    End If

                    ' The role column feeds GetAccessRight's request.
                    gtxt_ProjectRole = lvProject.SelectedItems(0).SubItems(6).Text

                    ' Exiting here leaves the form open and blCancel True, while gtxt_ProjectID
                    ' and the tree node already hold the new values.
                    If GetAccessRight() = False Then Exit Sub

                    ' For example, base C:\Data and pid P1 give C:\Data\remote\P1.
                    gtxt_ProjectPath = gtxt_ProjectPath & "\remote\" & lvProject.SelectedItems(0).Text
                Else
                    If CheckDirectory(gtxt_ProjectPath + "\local") = False Then
                        CreateDirectory(gtxt_ProjectPath + "\local")
                    End If

                    gtxt_ProjectPath = gtxt_ProjectPath & "\local\" & lvProject.SelectedItems(0).Text
                End If

                If CheckDirectory(gtxt_ProjectPath) = False Then
                    CreateDirectory(gtxt_ProjectPath)
                End If
                ' A server project not made here gets its summary from its row, as
                ' frmCreateProject writes it.
                If gtxt_CurrentMode = "Online" AndAlso Not File.Exists(gtxt_ProjectPath & "\" & gtxt_ProjectID & "_summary.xml") Then
                    ' Builds ProjectRoot/ProjectTable with the ID and the two expected dates from
                    ' the selected row, then saves it as <ID>_summary.xml in the project folder.
                    Dim xmlSummary As XmlDocument = XmlHelper.CreateXmlDocument()
                    Dim nodeProject As XmlNode = xmlSummary.AppendChild(xmlSummary.CreateElement("ProjectRoot")).AppendChild(xmlSummary.CreateElement("ProjectTable"))
                    XmlHelper.CreateAttribute(nodeProject, "ProjectID", gtxt_ProjectID)
                    XmlHelper.CreateAttribute(nodeProject, "ExpectedStartDate", szTemp)
                    XmlHelper.CreateAttribute(nodeProject, "ExpectedCompletionDate", lvProject.SelectedItems(0).SubItems(2).Text)
                    xmlSummary.Save(gtxt_ProjectPath & "\" & gtxt_ProjectID & "_summary.xml")
                End If

                szDataDirectory = gtxt_ProjectPath
            Catch ex As Exception
                ' Restoring the base path lets a later selection append the mode folder again
                ' without nesting.
                gtxt_ProjectPath = szBasePath
                SendPCInfo(bConnected, ex.ToString)
                Exit Sub
            End Try

        Else ' selection of report
            nIndex = 0
            nReport = 0
            ' ReDim with Count gives Count+1 slots; nReport both counts checked rows and indexes
            ' the next free slot. With 5 rows and rows 1 and 3 checked, szReport(0) and
            ' szReport(1) are set and nReport ends at 2.
            ReDim szReport(lvProject.Items.Count)

            For i = 0 To lvProject.Items.Count - 1

                If lvProject.Items(i).Checked Then
                    szReport(nReport) = lvProject.Items(i).SubItems(0).Text
                    nReport = nReport + 1
                End If
            Next

            ' With nothing checked the form stays open and blCancel stays True.
            If nReport = 0 Then
                MessageBox.Show("Please click the checkbox")
                Exit Sub
            End If
        End If

        ' Only a completed selection clears the cancel flag before closing.
        blCancel = False

        Me.Close()
    End Sub
#End Region
End Class
