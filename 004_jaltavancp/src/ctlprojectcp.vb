' Edits a project's stakeholder list held in the tvcp tree, where each node's Tag carries one
' stakeholder's fields as bracket-delimited key/value text. Selecting a node copies its Tag into
' the form controls, and btAdd_Click writes the form back into the selected node through
' getStakeholderInfo, so both sides must use the same keys. The caller sets the public fields and
' then calls init, which loads the local file named from szDocPath, szProjectID and szExtension.
' SaveData writes that file locally and, when online, takes a record lock and starts a chunked
' upload that Timer1_Tick polls until it ends, then unlocks and reports.
Imports jaltavan.UploadFile
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Net
Imports Balloon.NET
Imports System.Globalization
Imports System.Resources

Public Class ctlprojectcp

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Passed with each exception report to SendPCInfo.
    ''' </summary>
    Public bConnected As Boolean = False    'connectivity
    Public szProjectID As String            'project id 
    Public szProjectName As String
    Public szDocPath As String              'physical path
    Public szLoginID As String
    Public szCurrentMode As String          'on/off line
    Public szHttpPath As String             'web path
    Public culture1 As CultureInfo
    Public res As ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Five slots, indexes 0 to 4; SaveData reads only index 3, which must be "1" before a new
    ''' stakeholder file can be created while online.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' When False, init leaves the tree's current nodes in place instead of reloading or clearing
    ''' them.
    ''' </summary>
    Public blRefresh As Boolean
    ''' <summary>
    ''' Created by SaveData for each online save and polled by Timer1_Tick; the timer is enabled
    ''' only after this is assigned.
    ''' </summary>
    Private ws As BufferedUpload
    ''' <summary>
    ''' Suffix joined to szProjectID to name the stakeholder file, e.g. project P7 gives P7_cp.xml
    ''' inside szDocPath.
    ''' </summary>
    Dim szExtension As String = "_cp.xml"
    ''' <summary>
    ''' Replaced on every displayHelp call and whenever the current balloon is disposed.
    ''' </summary>
    Private balloonHelp As BalloonHelp

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Registers itself on the new balloon's Disposed event, so a disposed balloon is followed by a
    ''' fresh instance.
    ''' </summary>
    Public Sub RecreateBalloon(ByVal sender As Object, ByVal e As System.EventArgs)
        balloonHelp = New BalloonHelp
        AddHandler balloonHelp.Disposed, AddressOf RecreateBalloon
    End Sub

#End Region

    ''' <summary>
    ''' Fills the form from the node's Tag, and a node with no Tag text clears the form instead. The
    ''' keys read here must match those written by getStakeholderInfo.
    ''' </summary>
    Private Sub tvcp_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvcp.AfterSelect
        If e.Node.Tag <> "" Then
            Dim szStr As String
            txtStakeholder.Text = RetrieveXMLString("Stakeholder", e.Node.Tag, "[", "]")
            txtFirstName.Text = RetrieveXMLString("FirstName", e.Node.Tag, "[", "]")
            txtLastName.Text = RetrieveXMLString("LastName", e.Node.Tag, "[", "]")
            txtemail.Text = RetrieveXMLString("email", e.Node.Tag, "[", "]")
            txtCompany.Text = RetrieveXMLString("Company", e.Node.Tag, "[", "]")
            txtDepartment.Text = RetrieveXMLString("Department", e.Node.Tag, "[", "]")
            txtTitle.Text = RetrieveXMLString("Title", e.Node.Tag, "[", "]")
            txtOfficeNo.Text = RetrieveXMLString("OfficeNo", e.Node.Tag, "[", "]")
            txtMobileNo.Text = RetrieveXMLString("MobileNo", e.Node.Tag, "[", "]")
            txtemail.Text = RetrieveXMLString("email", e.Node.Tag, "[", "]")
            txtRemarks.Text = RetrieveXMLString("Remarks", e.Node.Tag, "[", "]")

            ' PaymentType "1" to "3" selects daily, weekly or biweekly; anything else, including
            ' the "4" written for monthly or a missing key, selects monthly.
            szStr = RetrieveXMLString("PaymentType", e.Node.Tag, "[", "]")
            Select Case szStr
                Case "1"
                    rbDaily.Checked = True
                Case "2"
                    rbWeekly.Checked = True
                Case "3"
                    rbBiweekly.Checked = True
                Case Else
                    rbMonthly.Checked = True
            End Select
            ' Each notify flag is checked only for the exact text "1"; "0" or a missing key leaves
            ' it unchecked.
            szStr = RetrieveXMLString("NotifyPhone", e.Node.Tag, "[", "]")
            chkPhone.Checked = IIf(szStr = "1", True, False)
            szStr = RetrieveXMLString("NotifyEmail", e.Node.Tag, "[", "]")
            chkEmail.Checked = IIf(szStr = "1", True, False)
            szStr = RetrieveXMLString("NotifyMeeting", e.Node.Tag, "[", "]")
            chkMeeting.Checked = IIf(szStr = "1", True, False)
        Else
            ResetInput()
        End If
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer on each click, so the context menu's add and delete act
    ''' on the clicked node rather than on the previous selection.
    ''' </summary>
    Private Sub tvcp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvcp.Click
        Try
            tvcp.SelectedNode = tvcp.GetNodeAt(tvcp.PointToClient(Cursor.Position))
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Relies on tvcp_DragOver having set SelectedNode to the node under the pointer; that node
    ''' becomes the new parent.
    ''' </summary>
    Private Sub tvcp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvcp.DragDrop
        Try
            'Check That the data being dragged is a TreeNode
            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                Return
            End If

            'Get the TreeView raising the event
            Dim ltrSource As TreeView = CType(sender, TreeView)

            'Create a new object to hold our dragged item
            Dim oDragNode As TreeNode = _
              CType(e.Data.GetData("System.Windows.Forms.TreeNode"), _
                     TreeNode)

            'Now get the TreeNode that the oDragNode has been dropped onto
            Dim vSelectedNode As TreeNode = ltrSource.SelectedNode

            'Remove the node from it's original position
            oDragNode.Remove()
            If vSelectedNode Is Nothing Then
                'If the DropTarget is Nothing then we must have
                'dragged the item outside of the TreeView area
                ltrSource.Nodes.Add(oDragNode)
            Else
                'Add the node to the Nodes collection of the DropTarget
                vSelectedNode.Nodes.Add(oDragNode)

            End If
            'Ensure that the target node and parents are expanded so
            'the newly dragged node is visible
            oDragNode.EnsureVisible()
            ' Setting the selection raises AfterSelect, so the form shows the moved stakeholder's
            ' fields.
            ltrSource.SelectedNode = oDragNode

        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only tree nodes are accepted; any other dragged data shows the no-drop cursor.
    ''' </summary>
    Private Sub tvcp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvcp.DragEnter
        Try
            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Besides validating the target, this handler moves the selection along with the pointer,
    ''' which is how tvcp_DragDrop learns the drop target.
    ''' </summary>
    Private Sub tvcp_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvcp.DragOver
        Try
            'Check that the data being dragged is a TreeNode
            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                Return
            End If

            'Get the Treeview raising the event (incase multiple on form)
            Dim selectedTreeview As TreeView = CType(sender, TreeView)
            'As the mouse moves over nodes, provide feedback to the user 
            'by highlighting the node that is the current drop target
            Dim targetPoint As Point = selectedTreeview.PointToClient(New Point(e.X, e.Y))
            Dim targetNode As TreeNode = selectedTreeview.GetNodeAt(targetPoint)
            If Not selectedTreeview Is targetNode Then
                'Select the node currently under the cursor
                selectedTreeview.SelectedNode = targetNode

                'Check that the selected node is not the dropNode and
                'also that it's not a child of the dropNode and 
                'therefore an invalid target
                Dim dropNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
                ' Walks from the target up to the root. Meeting the dragged node means the target
                ' is that node or one of its descendants, and dropping there would put the node
                ' inside itself. E.g. dragging A onto its grandchild C visits C, B, then A and
                ' refuses. With no node under the pointer the loop is skipped and the move is
                ' allowed as a top-level node.
                Do Until targetNode Is Nothing
                    If targetNode Is dropNode Then
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                    targetNode = targetNode.Parent
                Loop
            End If

            'Currently selected node is a suitable target, allow the drop
            e.Effect = DragDropEffects.Move

        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starting the drag with the node itself lets the other handlers recognise it by its TreeNode
    ''' data format.
    ''' </summary>
    Private Sub tvcp_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvcp.ItemDrag
        Try
            Me.DoDragDrop(e.Item, DragDropEffects.Move)
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Tag text for the selected node from the form; on an exception it shows the error
    ''' and returns Nothing. Monthly, or no payment button checked, is stored as "4".
    ''' </summary>
    Private Function getStakeholderInfo() As String
        Dim szPaymentType As String
        Try
            If rbDaily.Checked Then
                szPaymentType = "1"
            ElseIf rbWeekly.Checked Then
                szPaymentType = "2"
            ElseIf rbBiweekly.Checked Then
                szPaymentType = "3"
            Else
                szPaymentType = "4"
            End If

            getStakeholderInfo = GenXMLString("Stakeholder", txtStakeholder.Text, "[", "]") + _
                GenXMLString("FirstName", txtFirstName.Text, "[", "]") + _
                GenXMLString("LastName", txtLastName.Text, "[", "]") + _
                GenXMLString("Company", txtCompany.Text, "[", "]") + _
                GenXMLString("Department", txtDepartment.Text, "[", "]") + _
                GenXMLString("Title", txtTitle.Text, "[", "]") + _
                GenXMLString("OfficeNo", txtOfficeNo.Text, "[", "]") + _
                GenXMLString("MobileNo", txtMobileNo.Text, "[", "]") + _
                GenXMLString("email", txtemail.Text, "[", "]") + _
                GenXMLString("Remarks", txtRemarks.Text, "[", "]") + _
                GenXMLString("NotifyPhone", IIf(chkPhone.Checked, "1", "0"), "[", "]") + _
                GenXMLString("NotifyEmail", IIf(chkEmail.Checked, "1", "0"), "[", "]") + _
                GenXMLString("NotifyMeeting", IIf(chkMeeting.Checked, "1", "0"), "[", "]") + _
                GenXMLString("PaymentType", szPaymentType, "[", "]")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Private Sub btReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResetInput()
    End Sub

    ''' <summary>
    ''' Opens the user picker modally. szSelected(0) is cleared first, so a cancelled dialog leaves
    ''' it empty and no field is overwritten.
    ''' </summary>
    Private Sub btUserList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUserList.Click
        Try
            Dim userPrefs As New frmSelectUser
            Dim mString As String

            userPrefs.szHttpPath = szHttpPath
            userPrefs.szUserID = szLoginID
            userPrefs.szProjectID = szProjectID
            userPrefs.szSelected(0) = ""
            userPrefs.szMode = 1
            userPrefs.ShowDialog(Me)
            If userPrefs.szSelected(0).Length > 0 Then
                Try
                    mString = userPrefs.szSelected(0)
                    ' The chosen entry holds double-quoted attribute values. Only the contact
                    ' fields are filled; remarks, notification and payment choices stay as they
                    ' were.
                    txtStakeholder.Text = RetrieveValueFromString("userid", mString, Chr(34), Chr(34))
                    txtCompany.Text = RetrieveValueFromString("company", mString, Chr(34), Chr(34))
                    txtDepartment.Text = RetrieveValueFromString("department", mString, Chr(34), Chr(34))
                    txtTitle.Text = RetrieveValueFromString("title", mString, Chr(34), Chr(34))
                    txtLastName.Text = RetrieveValueFromString("surname", mString, Chr(34), Chr(34))
                    txtFirstName.Text = RetrieveValueFromString("firstname", mString, Chr(34), Chr(34))
                    txtemail.Text = RetrieveValueFromString("email", mString, Chr(34), Chr(34))
                    txtOfficeNo.Text = RetrieveValueFromString("telephone", mString, Chr(34), Chr(34))
                    txtMobileNo.Text = RetrieveValueFromString("mobileno", mString, Chr(34), Chr(34))
                Catch ex As Exception
                    SendPCInfo(bConnected, ex.ToString)
                End Try
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Disabling the timer first makes the finishing steps run once per upload, whether it
    ''' completed or failed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ws.State = UploadState.Complete Or ws.State = UploadState.Error Then
            Timer1.Enabled = False
            Dim szFile As String = szProjectID & szExtension
            Dim blUnlocked As Object
            Dim szMsg As String
            Dim szLockMsg As String
            Try
                If Not CopyFileToFolder(szHttpPath, 2, szFile, szMsg) Then
                    MessageBox.Show(szMsg)
                End If
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try
            Cursor.Current = Cursors.Default
            ' The release with "0" also runs after a failed upload; the result message is shown
            ' only when LockRecord reports success.
            blUnlocked = LockRecord("cp", "0", szHttpPath, szProjectID, szLockMsg)
            If blUnlocked Then
                MessageBox.Show(IIf(ws.State = UploadState.Complete, "Success", "Failure"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Expects szCurrentMode, szDocPath, szProjectID and blRefresh to be set by the caller. A
    ''' missing szDocPath makes Trim throw, and that is reported through SendPCInfo.
    ''' </summary>
    Public Sub init()
        Try
            ResetInput()
            ' Offline, the server-backed user list and the download button are disabled.
            btUserList.Enabled = IIf(szCurrentMode = "Offline", False, True)
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            ' Both modes follow the same load rule. With blRefresh set, an existing file replaces
            ' the tree and a missing one empties the tree and the form. Without blRefresh the tree
            ' is kept.
            If szCurrentMode = "Offline" Then
                If File.Exists(szDocPath.Trim + "\" & szProjectID & szExtension) And blRefresh Then
                    Me.tvcp.Nodes.Clear()
                    LoadTreeViewData(tvcp, szDocPath.Trim + "\" & szProjectID & szExtension)
                Else
                    If blRefresh Then
                        If tvcp.Nodes.Count > 0 Then
                            tvcp.Nodes.Clear()
                        End If
                        ResetInput()
                    End If
                End If
            Else
                If File.Exists(szDocPath.Trim + "\" & szProjectID & szExtension) And blRefresh Then
                    Me.tvcp.Nodes.Clear()
                    LoadTreeViewData(tvcp, szDocPath.Trim + "\" & szProjectID & szExtension)
                Else
                    If blRefresh Then
                        If tvcp.Nodes.Count > 0 Then
                            tvcp.Nodes.Clear()
                        End If
                        ResetInput()
                    End If
                End If
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A root node is added only to an empty tree, so this menu item never creates a second root.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        If tvcp.Nodes.Count = 0 Then
            tvcp.Nodes.Add("Stakeholder List")
        End If
    End Sub

    ''' <summary>
    ''' New children carry no Tag, so selecting one shows a blank form until btAdd_Click fills it.
    ''' </summary>
    Private Sub AddStakeholderToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddStakeholderToolStripMenuItem.Click
        Try
            If tvcp.Nodes.Count = 0 Then Exit Sub
            If tvcp.SelectedNode Is Nothing Then Exit Sub
            tvcp.SelectedNode.Nodes.Add("New stakeholder")
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removing a node also removes every stakeholder beneath it.
    ''' </summary>
    Private Sub DeleteStakeholderToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteStakeholderToolStripMenuItem.Click
        Try
            If tvcp.Nodes.Count = 0 Then Exit Sub
            If tvcp.SelectedNode Is Nothing Then Exit Sub
            tvcp.SelectedNode.Remove()
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A cleared form defaults to daily payment, whereas a stored record without a payment key
    ''' loads as monthly.
    ''' </summary>
    Private Sub ResetInput()
        txtStakeholder.Text = ""
        txtFirstName.Text = ""
        txtLastName.Text = ""
        txtCompany.Text = ""
        txtDepartment.Text = ""
        txtTitle.Text = ""
        txtOfficeNo.Text = ""
        txtMobileNo.Text = ""
        txtemail.Text = ""
        txtRemarks.Text = ""
        rbDaily.Checked = True
        chkPhone.Checked = False
        chkEmail.Checked = False
        chkMeeting.Checked = False
    End Sub

    ''' <summary>
    ''' Builds a fresh balloon for each call, so settings from an earlier balloon do not carry over.
    ''' </summary>
    Private Sub displayHelp(ByVal ctl As Control, ByVal szCaption As String, ByVal szContent As String)
        RecreateBalloon(Me, EventArgs.Empty)
        balloonHelp.ShowCloseButton = True
        balloonHelp.EnableTimeout = True
        balloonHelp.CloseOnDeactivate = True
        balloonHelp.Icon = SystemIcons.Information
        balloonHelp.Caption = szCaption
        balloonHelp.Content = szContent
        balloonHelp.Tag = "9999"
        balloonHelp.ShowBalloon(ctl)
    End Sub

    Private Sub txtStakeholder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStakeholder.Click
        displayHelp(txtStakeholder, res.GetString("Stakeholder", culture1), res.GetString("StakeholderDesc", culture1))
    End Sub

    ''' <summary>
    ''' Buttons are told apart by their position in tsCP, so reordering the toolbar changes which
    ''' action runs: 0 is print preview, 1 opens a local file, 2 downloads from the server.
    ''' </summary>
    Private Sub tsCP_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsCP.ItemClicked
        Dim i As Integer
        Dim szFname As String = szDocPath.Trim + "\" & szProjectID & szExtension
        i = tsCP.Items.IndexOf(e.ClickedItem)
        Select Case i
            Case 0
                ' The bitmap is sized to the tree and disposed after the preview dialog closes.
                Dim b As Bitmap = _
                New Bitmap(tvcp.Width, tvcp.Height, Imaging.PixelFormat.Format24bppRgb)
                Dim frmPrintPreview As New jaltavan.PrintControl.PrintDocumentForm(tvcp)
                frmPrintPreview.DrawToBitmap(b, New Rectangle(0, 0, tvcp.Width, tvcp.Height))
                Me.Cursor = Cursors.Default
                frmPrintPreview.ShowDialog()
                frmPrintPreview.Activate()
                frmPrintPreview.BringToFront()
                b.Dispose()
            Case 1
                ' Only files ending in _cp.xml are offered, starting in the project folder. A
                ' chosen file is loaded into the tree but not copied, so a later SaveData still
                ' writes to the project's own file.
                OpenFileDialog1.Filter = "(*_cp.xml)|*_cp.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                    szFname = OpenFileDialog1.FileName
                    If File.Exists(szFname) Then
                        LoadTreeViewData(tvcp, szFname)
                    Else
                        MessageBox.Show(res.GetString("CPFileNotExist", culture1))
                    End If
                End If
            Case 2
                Try
                    Dim fileReader As WebClient = New WebClient()
                    Dim szUrl As String
                    Dim szStagedName As String

                    ' On failure the text returned in the last argument is shown, and Exit Select
                    ' skips both the download and the reload below.
                    If Not CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension, szStagedName) Then
                        MessageBox.Show(szStagedName)
                        Exit Select
                    End If
                    ' The parts are joined directly, so szHttpPath must end with a slash.
                    szUrl = szHttpPath & "Uploads/" & szStagedName
                    fileReader.DownloadFile(szUrl, szFname)
                    CopyFileToFolder(szHttpPath, 5, szStagedName, szStagedName)
                Catch ex As Exception
                    SendPCInfo(bConnected, ex.ToString)
                End Try
                ' Reached after a download or after an exception during one; in the second case an
                ' older local copy, if present, is loaded instead.
                If File.Exists(szFname) Then
                    LoadTreeViewData(tvcp, szFname)
                Else
                    MessageBox.Show(res.GetString("CPFileNotExist", culture1))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns no value to callers; outcomes are reported through message boxes.
    ''' </summary>
    Public Function SaveData()
        Dim szFname As String = szDocPath.Trim + "\" & szProjectID & szExtension
        Dim blRes As Boolean
        Dim szMsg As String
        Try
            ' Offline, only the local file is written, and that counts as success.
            If Me.szCurrentMode = "Offline" Then
                SaveTreeViewData(tvcp, szFname)
                blRes = True
            Else
                If File.Exists(szFname) Then  'existing file and context
                    SaveTreeViewData(tvcp, szFname)
                    Try
                        ' Takes the lock before uploading. A refusal with the message "Lock" ends
                        ' the save, with the local file already written.
                        blRes = LockRecord("cp", "1", szHttpPath, szProjectID, szMsg)
                        If blRes = False And szMsg = "Lock" Then
                            MessageBox.Show(res.GetString("CPRecordLock", culture1))
                            Exit Function
                        End If
                        blRes = UploadDataFile(szHttpPath, szProjectID, szFname, szMsg)
                        ' The chunked upload runs in the background. Timer1_Tick waits for it to
                        ' end, copies the file on the server and releases the lock.
                        ws = New BufferedUpload()
                        ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                        ws.ChunkSize = 64000
                        ws.BeginUploadChunks(szFname)
                        Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                        blRes = False
                        ' Releases the lock taken above so that a failed save does not leave the
                        ' record locked.
                        LockRecord("cp", "0", szHttpPath, szProjectID, szMsg)
                    End Try
                Else 'create a new file
                    Try
                        ' Creating the file requires access right 3 to be "1"; without it nothing
                        ' is written locally or uploaded.
                        If szAccessRights(3) = "1" Then
                            SaveTreeViewData(tvcp, szFname)
                            blRes = UploadDataFile(szHttpPath, szProjectID, szFname, szMsg)
                            ws = New BufferedUpload()
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szFname)
                            Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveCP", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' blRes reflects LockRecord or UploadDataFile, not the background upload, whose
            ' outcome Timer1_Tick reports.
            If blRes = False Then
                MessageBox.Show(res.GetString("UnableSaveCP", culture1))
            End If
        Catch
            Dim szErrMsg As String
            Try
                szErrMsg = res.GetString("UnableSaveCP", culture1)
                MessageBox.Show(szErrMsg)
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Name and email are checked before the selected node is touched. The node's text then becomes
    ''' the stakeholder name and its Tag the full record.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If Not IsValidUserName(txtStakeholder.Text) Then
            MessageBox.Show(res.GetString("InvalidUserName", culture1))
            Exit Sub
        End If
        If Not IsValidEmailAddress(txtemail.Text) Then
            MessageBox.Show(res.GetString("InvalidEmailAddress", culture1))
            Exit Sub
        End If
        If tvcp.SelectedNode Is Nothing Then Exit Sub
        tvcp.SelectedNode.Text = txtStakeholder.Text
        tvcp.SelectedNode.Tag = getStakeholderInfo()
    End Sub

    Private Sub btReset_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReset.Click
        ResetInput()
    End Sub

    ''' <summary>
    ''' Counts every node in the tree and subtracts one for the root. E.g. a root with three
    ''' stakeholders counts 4 and returns 3; an empty tree returns 0.
    ''' </summary>
    Public Function GetStakeholder() As Integer
        GetStakeholder = 0
        CallRecursive(tvcp, GetStakeholder)
        If GetStakeholder > 0 Then
            GetStakeholder = GetStakeholder - 1
        End If
    End Function

    ''' <summary>
    ''' Adds one for this node and for each descendant to nSize, which is passed ByRef so the total
    ''' accumulates across the recursion.
    ''' </summary>
    Private Sub PrintRecursive(ByRef n As TreeNode, ByRef nSize As Integer)
        Dim n1 As TreeNode
        nSize = nSize + 1
        For Each n1 In n.Nodes
            PrintRecursive(n1, nSize)
        Next
    End Sub

    ''' <summary>
    ''' Starts the count from each top-level node. GetStakeholder subtracts only one, so extra
    ''' top-level nodes left by drag and drop are counted as stakeholders.
    ''' </summary>
    Private Sub CallRecursive(ByRef aTreeView As TreeView, ByRef nSize As Integer)
        Dim n As TreeNode
        For Each n In aTreeView.Nodes
            PrintRecursive(n, nSize)
        Next

    End Sub

End Class
