' Lets a user register a local file as a project document on the server, list the project's
' documents of one category, and fetch one back to check it out or preview it. Creating a document
' runs in two halves. The toolbar handler records the document, zips the file beside the original,
' locks the record and starts a chunked upload kept in ws. Timer1_Tick then polls that upload, has
' the server unpack and file the archive, unlocks the record and refreshes the list. The host sets
' the public fields before showing the control, and VisibleChanged, Load and init copy them into
' the visible fields.
Imports jaltavan.UploadFile
Imports System.Data.OleDb
Imports jaltavan.Compress
Imports System.IO

Partial Public Class uctlDocumentIndex
    ''' <summary>
    ''' Passed with every error report to SendPCInfo.
    ''' </summary>
    Public bConnected As Boolean = False
    Public szProjectID As String
    Public szProjectName As String
    ''' <summary>
    ''' Local folder that downloads are saved into; paths are joined to it with "\", so it should
    ''' have no trailing separator.
    ''' </summary>
    Public szDocPath As String
    Public szCategory As String
    Public szLoginID As String
    ''' <summary>
    ''' Only the value "Online" makes VisibleChanged fetch the document list.
    ''' </summary>
    Public szCurrentMode As String
    ''' <summary>
    ''' Server base address, joined directly with "Uploads/" and "UploadFile.asmx", so it needs its
    ''' trailing slash.
    ''' </summary>
    Public szHttpPath As String
    Public culture1 As System.Globalization.CultureInfo
    ''' <summary>
    ''' Used with culture1 to look up the locked-record message.
    ''' </summary>
    Public res As System.Resources.ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Set by the create button before Timer1 is enabled; Timer1_Tick reads its State, so the timer
    ''' must not run before this is assigned.
    ''' </summary>
    Private ws As BufferedUpload
    Public szAccessRights(4) As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Shows the current szCategory, and online its documents, each time the control is shown, in
    ''' case it was set after Load.
    ''' </summary>
    Private Sub uctlDocumentIndex_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        txtCategory.Text = szCategory
        If szCurrentMode = "Online" Then ListDocuments()
    End Sub

    ''' <summary>
    ''' Lists the project's documents of the category from the server ("Document" Action 4).
    ''' </summary>
    Private Sub ListDocuments()
        Try
            Dim szReply As String = ""
            Dim web1 As New System.Net.WebClient
            lvDocumentList.Items.Clear()
            web1.QueryString.Add("Action", "4")
            web1.QueryString.Add("pid", szProjectID)
            web1.QueryString.Add("login", szLoginID)
            web1.QueryString.Add("category", szCategory)
            ' On failure szReply holds the error text instead of XML, which is reported before
            ' leaving with the list left empty.
            If Not kpmslib.FireHTTP(web1, szHttpPath, "Document", szReply) Then
                kpmslib.SendPCInfo(bConnected, szReply)
                Exit Sub
            End If
            Dim xmlDoc As System.Xml.XmlDocument = XmlHelper.CreateXmlDocument()
            xmlDoc.LoadXml(szReply)
            ' One row per document, in the order of the list's columns.
            For Each node As System.Xml.XmlElement In xmlDoc.SelectNodes("/documentRoot/documentTable")
                ' The name becomes SubItems(0), so the fields below land at indexes 1 to 8;
                ' "filename" ends up at index 7, which DownloadDocument reads.
                Dim item As ListViewItem = lvDocumentList.Items.Add(node.GetAttribute("name"))
                For Each szField As String In New String() {"category", "created", "login", "modifiedby", "shared", "version", "filename", "status"}
                    item.SubItems.Add(node.GetAttribute(szField))
                Next
            Next
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the file of the selected document from the project's folder on the server into the
    ''' project folder here, the way the panels download theirs. Returns its path, or "".
    ''' </summary>
    Private Function DownloadDocument() As String
        If lvDocumentList.SelectedItems.Count = 0 Then Return ""
        ' Index 7 is the "filename" attribute added by ListDocuments; the column order there and
        ' this index must stay in step.
        Dim szFile As String = lvDocumentList.SelectedItems(0).SubItems(7).Text
        Dim szStaged As String = ""
        Try
            If Not kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID & "_" & szFile, szStaged) Then
                MessageBox.Show(szStaged)
                Return ""
            End If
            Dim web1 As New System.Net.WebClient
            web1.DownloadFile(szHttpPath & "Uploads/" & szStaged, szDocPath & "\" & szFile)
            ' A second call with mode 5 on the staged name follows the download.
            kpmslib.CopyFileToFolder(szHttpPath, 5, szStaged, szStaged)
            Return szDocPath & "\" & szFile
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
            Return ""
        End Try
    End Function

    Private Sub btBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBrowse.Click
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtFileName.Text = OpenFileDialog1.FileName
        End If
    End Sub
    Private Sub tbDocumentIndex_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbDocumentIndex.ButtonClick
        Dim fname As String
        Dim szLockMsg As String
        fname = Me.txtFileName.Text
        ' Keeps only the text after the last directory separator. With "C:\docs\plan.doc" this gives
        ' "plan.doc". With no separator, LastIndexOf gives -1, so the whole text is kept.
        fname = fname.Substring(fname.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Select Case tbDocumentIndex.Buttons.IndexOf(e.Button)
            Case 0
                Try
                    'create doc
                    Dim DocumentID As String
                    Dim SharedAccess As String
                    Dim i As Integer
                    'get accessright of sharedby
                    For i = 1 To gridSharedBy.Rows - 1
                        If gridSharedBy.Cell(i, 1).Text = "" Then
                            Exit For
                        Else
                            ' Each row adds "<user,RU>", where R and U are 1 for a ticked Read or
                            ' Update box and 0 otherwise; user "u1" with only Read ticked gives
                            ' "<u1,10>". The loop stops at the first blank name, so rows after a
                            ' gap are left out.
                            SharedAccess = SharedAccess + "<" + gridSharedBy.Cell(i, 1).Text.Trim + "," + IIf(gridSharedBy.Cell(i, 2).Text = "1", "1", "0") + IIf(gridSharedBy.Cell(i, 3).Text = "1", "1", "0") + ">"
                        End If
                    Next
                    Dim a As Boolean
                    Dim aFiles(0) As String
                    Dim szZipPath As String
                    'create doc record first
                    a = kpmslib.CreateDocument(szProjectID, szLoginID, szHttpPath, 5, txtDocumentName.Text, Me.txtCategory.Text, rtKeywords.Text, fname, SharedAccess, DocumentID)
                    'copy file to projectid folder under document
                    aFiles(0) = txtFileName.Text
                    ' Puts the archive in the source file's own folder; "C:\docs\plan.doc" in
                    ' project "P1" gives "C:\docs\P1_plan.doc.zip". Timer1_Tick rebuilds this same
                    ' name to find the upload on the server.
                    szZipPath = txtFileName.Text.Substring(0, txtFileName.Text.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) + szProjectID + "_" + fname + ".zip"
                    Try
                        Dim objCompress As CompressionHelper
                        Dim zipdata() As Byte
                        objCompress = New jaltavan.Compress.CompressionHelper
                        zipdata = objCompress.CompressFiles(aFiles)
                        Dim fs As FileStream = New FileStream(szZipPath, FileMode.Create)
                        fs.Write(zipdata, 0, zipdata.Length)
                        fs.Close()
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                    'Lock document record in database
                    a = kpmslib.LockRecord("document", "1", szHttpPath, szProjectID, DocumentID)
                    ' The create is abandoned only when the lock fails and the reply reads "Lock";
                    ' a failure with any other reply goes on to the upload.
                    If Not a And DocumentID = "Lock" Then
                        MessageBox.Show(res.GetString("DocumentRecordLock", culture1))
                        Exit Sub
                    End If
                    'upload data file to web server
                    a = kpmslib.UploadDataFile(szHttpPath, szProjectID, fname, DocumentID)
                    ws = New BufferedUpload()
                    ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                    ws.ChunkSize = 64000
                    ' The upload runs in the background; Timer1 polls ws.State until it completes
                    ' or fails, and the wait cursor stays on until then.
                    ws.BeginUploadChunks(szZipPath)
                    Cursor.Current = Cursors.WaitCursor
                    Timer1.Enabled = True
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                    ' Any exception during creation releases the lock with "0", so the record is
                    ' not left locked.
                    kpmslib.LockRecord("document", "0", szHttpPath, szProjectID, szLockMsg)
                End Try
            Case 1
                ' Unlocks the entry fields that Load disabled.
                txtDocumentName.Enabled = True
                txtFileName.Enabled = True
                txtCreatedBy.Enabled = True
                txtFileName.Enabled = True
                txtStatus.Enabled = True
                txtVersion.Enabled = True
                txtCategory.Enabled = True
                gridSharedBy.Enabled = True
            Case 2
            Case 3
            Case 4
                ' create a new instance of the web service. 
                Dim ws As New BufferedUpload()

                ' Set up the chunk size and start upload
                Try
                    ws.ChunkSize = 64000
                    ws.BeginUploadChunks(txtFileName.Text)
                Catch ex As Exception
                    MessageBox.Show("Error: Enter numbers only in the chunk size box")
                End Try
            Case 5

        End Select
    End Sub

    Private Sub uctlDocumentIndex_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Category, status, version and creator come from the host or the server, so the user
            ' cannot edit them on load.
            Me.txtCategory.Enabled = False
            Me.txtStatus.Enabled = False
            Me.txtVersion.Enabled = False
            Me.txtCreatedBy.Enabled = False
            Me.txtCategory.Text = szCategory
            Me.txtStatus.Text = ""
            Me.txtVersion.Text = ""
            Me.txtCreatedBy.Text = szLoginID
            With Me.gridSharedBy
                .Cols = 4
                .DisplayFocusRect = False
                .ExtendLastCol = True
                .AllowUserSort = True
                .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Flat
                .DefaultFont = New Font("Tahoma", 8)
                .BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
                .BackColorFixed = Color.FromArgb(90, 158, 214)
                .BackColorFixedSel = Color.FromArgb(110, 180, 230)
                .BackColorBkg = Color.FromArgb(90, 158, 214)
                .BackColor1 = Color.FromArgb(231, 235, 247)
                .BackColor2 = Color.FromArgb(239, 243, 255)
                .CellBorderColorFixed = Color.Black
                .GridColor = Color.FromArgb(148, 190, 231)
                'Set up and add content to Fixed Rows
                .Cell(0, 1).Text = "User Name"
                .Cell(0, 2).Text = "Read"
                .Cell(0, 3).Text = "Update"
                'Set up Content Rows
                .Column(1).UserSortIndicator = FlexCell.SortIndicatorEnum.Delayed
                .Column(1).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(2).CellType = FlexCell.CellTypeEnum.CheckBox
                .Column(3).CellType = FlexCell.CellTypeEnum.CheckBox
                .Column(4).CellType = FlexCell.CellTypeEnum.CheckBox
                'Set up Column Widths
                .Column(1).Width = 150
                .Column(2).Width = 70
                .Column(3).Width = 70
                'Set Frozen Columns and Rows
                .FrozenCols = 1
                .FixedCols = 0
            End With
        Catch ex As Exception
        End Try
    End Sub
    Public Sub init()
        ' Repeats the field setup from Load so the host can refresh the control after changing
        ' category or login.
        txtCategory.Text = szCategory
        txtStatus.Text = ""
        txtVersion.Text = ""
        txtCreatedBy.Text = szLoginID
    End Sub

    Private Sub btUserList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUserList.Click
        Dim frmSelectUser As New frmSelectUser()
        Dim s As String
        Dim i As Integer
        Try
            frmSelectUser.szSelected(0) = ""
            ' Mode 1 is passed to the selection form; the picked entry comes back in
            ' szSelected(0), and an empty string there means nothing was chosen.
            frmSelectUser.szMode = 1
            frmSelectUser.bConnected = bConnected
            frmSelectUser.szHttpPath = szHttpPath
            frmSelectUser.szUserID = szLoginID
            frmSelectUser.szProjectID = szProjectID
            frmSelectUser.ShowDialog(Me)
            If frmSelectUser.szSelected(0).Length > 0 Then
                Try
                    i = 0
                    ' Leaves i on the first row whose name is blank, the same stop rule the create
                    ' handler uses, so the new user fills the first gap.
                    For i = 1 To gridSharedBy.Rows - 1
                        If gridSharedBy.Cell(i, 1).Text = "" Then
                            Exit For
                        End If
                    Next
                    s = frmSelectUser.szSelected(0)
                    ' Pulls the "userid" value out of the returned entry, using double quotes as
                    ' both delimiters.
                    gridSharedBy.Cell(i, 1).Text = kpmslib.RetrieveValueFromString("userid", s, """", """")
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub CheckOutM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOutM.Click
        ' Only fetches the file; the returned path is not used here.
        DownloadDocument()
    End Sub

    Private Sub VersionHistoryM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionHistoryM.Click

    End Sub

    Private Sub PreviewM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewM.Click
        Dim szFile As String = DownloadDocument()
        Try
            ' Opens the file with the program the system keeps for its kind.
            If szFile <> "" Then Process.Start(szFile)
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub ForwardM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForwardM.Click

    End Sub

    Private Sub PromoteVersionM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PromoteVersionM.Click

    End Sub

    Private Sub AccessControlM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccessControlM.Click

    End Sub

    Private Sub DeleteM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteM.Click

    End Sub

    Private Sub FaxM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FaxM.Click

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim szLockMsg As String
        Dim s As String
        ' Both ends of the upload are handled here; the timer is turned off first so this block
        ' runs once per upload.
        If ws.State = UploadState.Complete Or ws.State = UploadState.ErrorOccurred Then
            Timer1.Enabled = False
            Dim a As Boolean
            Dim szTemp As String
            Dim fname As String
            'copy file to project folder
            'unzip to folder
            fname = txtFileName.Text
            ' Rebuilt from the text box, so the box must still hold the path it held when the
            ' upload began. "C:\docs\plan.doc" in project "P1" gives "P1_plan.doc", and the zip
            ' name below becomes "P1_plan.doc.zip", matching the archive made by the create
            ' handler.
            fname = szProjectID + "_" + fname.Substring(fname.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            szTemp = fname + ".zip"
            Try
                ' The server unpacks the archive and mode 2 then files the result; on either
                ' failure s carries the message shown.
                If kpmslib.UnCompressFile(szHttpPath, szTemp, s) Then
                    If kpmslib.CopyFileToFolder(szHttpPath, 2, fname, s) Then
                    Else
                        MessageBox.Show(s)
                    End If
                Else
                    MessageBox.Show(s)
                End If
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
            Cursor.Current = Cursors.Default
            'unlock current record
            a = kpmslib.LockRecord("document", "0", szHttpPath, szProjectID, szLockMsg)
            If a Then
                MessageBox.Show(IIf(ws.State = UploadState.Complete, "Success", "Failure"))
            End If
            ' Refreshes the list so the new document appears whatever the outcome.
            ListDocuments()
        End If
    End Sub

End Class
