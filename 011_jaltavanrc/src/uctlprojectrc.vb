' Edits a project team as a tree of members, where each node's Text is the member name and its Tag
' holds the member's fields, packed by kpmslib.GenXMLString with square-bracket delimiters.
' Selecting a node unpacks its Tag into the input boxes, and btAdd packs the boxes back into the
' selected node once the name and email pass validation. The tree is loaded from and saved to a
' local file built from szDocPath, szProjectID and szExtension. init decides whether to reload
' that file, and SaveData writes it and, when not offline, uploads it in chunks under a server
' record lock. Timer1 then polls the shared upload object ws and releases the lock once the upload
' completes or fails, so SaveData must start the upload before the timer runs.
Imports System.Globalization
Imports System.Resources
Imports System.Net
Imports jaltavan.UploadFile

Partial Public Class uctlprojectrc
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Chunked uploader created by SaveData and polled by Timer1_Tick; it stays Nothing until the
    ''' first online save.
    ''' </summary>
    Dim ws As jaltavan.UploadFile.BufferedUpload
    Public bConnected As Boolean = False
    Public szProjectID As String
    Public szProjectName As String
    Public szDocPath As String
    Public intCount As Integer
    Public szLoginID As String
    Public szCurrentMode As String
    Public szHttpPath As String
    ''' <summary>
    ''' Suffix of the team file: with project ID "P7" the local file is szDocPath + "\P7_rc.xml",
    ''' and the same name is used for the server copies.
    ''' </summary>
    Dim szExtension As String = "_rc.xml"
    Public culture1 As CultureInfo
    Public res As ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Five access flags, indices 0 to 4; SaveData reads only index 3, which must be "1" to create
    ''' the team file when none exists locally.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' When False, init leaves the current tree in place instead of reloading or clearing it.
    ''' </summary>
    Public blRefresh As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Adds a child under the selected node, shows it in the input boxes and stores their contents
    ''' as the child's Tag, so the new member reports to the selected node and can be edited at
    ''' once.
    ''' </summary>
    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click

        Try

            If tvProjectTeam.Nodes.Count <> 0 Then

                If tvProjectTeam.SelectedNode IsNot Nothing Then
                    tvProjectTeam.SelectedNode.Nodes.Add("New Team member")

                    ' The new child is the last of the selected node's children, so its index is
                    ' Count - 1.
                    txtName.Text = tvProjectTeam.SelectedNode.Nodes(tvProjectTeam.SelectedNode.Nodes.Count - 1).Text
                    txtRole.Text = ""

                    ' txtReport is filled from the parent's text, unless the parent's text is
                    ' "Project Team", which is treated as the root.
                    If tvProjectTeam.SelectedNode.Text <> "Project Team" Then
                        txtReport.Text = tvProjectTeam.SelectedNode.Text
                    Else
                        txtReport.Text = ""
                    End If
                    txtemail.Text = ""
                    txtTelephone.Text = ""
                    rbFullTime.Checked = True
                    txtSkills.Text = ""
                    txtRemarks.Text = ""
                    txtComments.Text = ""

                    ' Packing the freshly reset boxes gives the new node a Tag, so selecting it
                    ' later fills the form from its own data.
                    tvProjectTeam.SelectedNode.Nodes(tvProjectTeam.SelectedNode.Nodes.Count - 1).Tag = GetTeamInfo()
                End If

            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected node together with all its children; the root can be removed too, after
    ''' which New can add a fresh one.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If tvProjectTeam.Nodes.Count <> 0 Then
            If tvProjectTeam.SelectedNode IsNot Nothing Then
                tvProjectTeam.SelectedNode.Remove()
            End If

        End If

    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        ' New adds a root only when the tree is empty.
        If tvProjectTeam.Nodes.Count = 0 Then
            tvProjectTeam.Nodes.Add("Project Team")
        End If

    End Sub
    ''' <summary>
    ''' Unpacks the node's Tag field by field into the form; each key must match the one
    ''' GenXMLString wrote in GetTeamInfo.
    ''' </summary>
    Private Sub tvProjectTeam_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProjectTeam.AfterSelect
        If e.Node.Tag <> "" Then

            txtName.Text = kpmslib.RetrieveXMLString("Name", e.Node.Tag, "[", "]")
            txtRole.Text = kpmslib.RetrieveXMLString("Role", e.Node.Tag, "[", "]")
            txtReport.Text = kpmslib.RetrieveXMLString("Report", e.Node.Tag, "[", "]")
            txtemail.Text = kpmslib.RetrieveXMLString("email", e.Node.Tag, "[", "]")
            txtTelephone.Text = kpmslib.RetrieveXMLString("Telephone", e.Node.Tag, "[", "]")
            Dim szTmp As String = kpmslib.RetrieveXMLString("WorkType", e.Node.Tag, "[", "]")
            ' WorkType codes map to the radio buttons as in GetTeamInfo: 1 full time, 2 part time,
            ' 3 outsource; any other value leaves the buttons as they were.
            If szTmp = "1" Then
                rbFullTime.Checked = True
            ElseIf szTmp = "2" Then
                rbParttime.Checked = True
            ElseIf szTmp = "3" Then
                rbOutsource.Checked = True
            End If
            txtSkills.Text = kpmslib.RetrieveXMLString("Skills", e.Node.Tag, "[", "]")
            txtRemarks.Text = kpmslib.RetrieveXMLString("Remarks", e.Node.Tag, "[", "]")
            txtComments.Text = kpmslib.RetrieveXMLString("Comments", e.Node.Tag, "[", "]")
        Else
            ' Nodes that carry no member data, such as the root or a member added through the
            ' context menu, clear the form and default to full time.
            txtName.Text = ""
            txtReport.Text = ""
            txtRole.Text = ""
            txtemail.Text = ""
            txtTelephone.Text = ""
            rbFullTime.Checked = True
            txtSkills.Text = ""
            txtRemarks.Text = ""
            txtComments.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Accepts only drags that carry a TreeNode, so dragging files or text onto the tree shows no
    ''' drop effect.
    ''' </summary>
    Private Sub tvProjectTeam_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProjectTeam.DragEnter
        Try

            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs repeatedly while dragging: it moves the selection to the node under the pointer, which
    ''' DragDrop later uses as the drop target, and refuses the move when that target is the dragged
    ''' node or one of its descendants.
    ''' </summary>
    Private Sub tvProjectTeam_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProjectTeam.DragOver
        ' Drag-and-Drop the Nodes.
        Try

            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                Exit Sub
            End If

            Dim tvw As TreeView
            tvw = DirectCast(sender, TreeView)

            ' Convert the pointer coordinates into a Point object
            Dim tvwPoint As Point
            ' e.X and e.Y are screen coordinates, while GetNodeAt needs coordinates relative to
            ' the tree.
            tvwPoint = tvw.PointToClient(New Point(e.X, e.Y))

            ' Find the node underneath the pointer.
            Dim nodeTarget As TreeNode
            ' Nothing when the pointer is over empty space, which DragDrop treats as a drop at the
            ' top level.
            nodeTarget = tvw.GetNodeAt(tvwPoint)

            ' If the node is the source node, then exit
            If tvw Is nodeTarget Then

                ' Otherwise, select the target node as the selected node
            Else

                ' if the node under the pointer is not already 
                ' selected, then make it selected
                tvw.SelectedNode = nodeTarget

                'Get the source node.
                Dim nodeSource As TreeNode
                nodeSource = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

                ' Loop up through all of the nodes in the
                ' tree to see if the target node is the child
                ' of the parent node.
                Do Until nodeTarget Is Nothing

                    ' Example: dragging "Lead" onto its own child "Dev" walks from Dev up to Lead,
                    ' finds the source and blocks the drop, since a node cannot be moved into its
                    ' own subtree.
                    If nodeTarget Is nodeSource Then
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                    ' Moving to the parent each time walks up to the root, where Parent is Nothing
                    ' and the loop ends.
                    nodeTarget = nodeTarget.Parent

                Loop
            End If

            ' Otherwise, specify that the drop
            ' should be a Move.
            e.Effect = DragDropEffects.Move
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the dragged node under the node that DragOver last selected, or to the top level when
    ''' the pointer was over empty space.
    ''' </summary>
    Private Sub tvProjectTeam_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvProjectTeam.DragDrop
        Try

            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                Exit Sub
            End If

            Dim nodeSource As TreeNode
            Dim tvw As TreeView
            Dim nodeTarget As TreeNode

            ' Extract the TreeView control from 
            ' the sender object.
            tvw = DirectCast(sender, TreeView)

            ' Get the node being dragged.
            nodeSource = DirectCast(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            ' Get the selected node.
            nodeTarget = tvw.SelectedNode

            ' Remove source node from tree.
            nodeSource.Remove()

            ' Add the source node to the target node.
            If nodeTarget Is Nothing Then
                ' Add the node in the TreeView control
                tvw.Nodes.Add(nodeSource)
                ' Reselecting the moved node fires AfterSelect, so the form shows the moved
                ' member's data.
                tvw.SelectedNode = nodeSource
            ElseIf nodeTarget.IsSelected Then
                nodeTarget.Nodes.Add(nodeSource)
                tvw.SelectedNode = nodeSource
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a move drag with the TreeNode itself as the data, which is the format DragEnter,
    ''' DragOver and DragDrop look for.
    ''' </summary>
    Private Sub tvProjectTeam_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvProjectTeam.ItemDrag
        Try

            Me.DoDragDrop(e.Item, DragDropEffects.Move)
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Packs the form into one string of bracket-delimited fields in a fixed key order;
    ''' tvProjectTeam_AfterSelect reads the same keys back.
    ''' </summary>
    Private Function GetTeamInfo() As String
        Dim szTmp As String
        Try


            Dim szWorkType As String
            ' The chosen radio button becomes a code 1, 2 or 3 stored under WorkType.
            If rbFullTime.Checked = True Then
                szWorkType = "1"
            ElseIf rbParttime.Checked = True Then
                szWorkType = "2"
            ElseIf rbOutsource.Checked = True Then
                szWorkType = "3"
            End If

            szTmp = kpmslib.GenXMLString("Name", txtName.Text, "[", "]") + _
            kpmslib.GenXMLString("Role", txtRole.Text, "[", "]") + _
            kpmslib.GenXMLString("Report", txtReport.Text, "[", "]") + _
            kpmslib.GenXMLString("email", txtemail.Text, "[", "]") + _
            kpmslib.GenXMLString("Telephone", txtTelephone.Text, "[", "]") + _
            kpmslib.GenXMLString("WorkType", szWorkType, "[", "]") + _
            kpmslib.GenXMLString("Skills", txtSkills.Text, "[", "]") + _
            kpmslib.GenXMLString("Remarks", txtRemarks.Text, "[", "]") + _
            kpmslib.GenXMLString("Comments", txtComments.Text, "[", "]")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

        Return szTmp
    End Function

    ''' <summary>
    ''' Opens the role picker with the connection details, then takes the role from its selection,
    ''' extracted by RetrieveValueFromString with the key "role" and double-quote delimiters.
    ''' </summary>
    Private Sub btRetreiveRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRetreiveRole.Click
        Try
            Dim frmTmp As New frmSelectRole
            Dim szResult As String = ""
            frmTmp.bConnected = bConnected
            frmTmp.szHttpPath = szHttpPath
            frmTmp.szUserID = szLoginID
            frmTmp.szProjectID = szProjectID
            frmTmp.ShowDialog(Me)
            szResult = frmTmp.szSelected
            ' An empty selection keeps the current role.
            If szResult.Length > 0 Then
                txtRole.Text = kpmslib.RetrieveValueFromString("role", szResult, """", """")
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user picker in mode 1 and copies the chosen user's ID, email and telephone into
    ''' the form; the name box receives the user ID.
    ''' </summary>
    Private Sub btUserList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUserList.Click
        Try

            Dim frmSelectUser As New frmSelectUser
            ' Clearing the first slot before showing the dialog makes an empty slot mean nothing
            ' was chosen, so the form keeps its values.
            frmSelectUser.szSelected(0) = ""
            frmSelectUser.szMode = 1
            frmSelectUser.szHttpPath = szHttpPath
            frmSelectUser.szUserID = szLoginID
            frmSelectUser.szProjectID = szProjectID
            frmSelectUser.ShowDialog(Me)
            If frmSelectUser.szSelected(0).Length > 0 Then
                Try
                    Dim szSelected As String = frmSelectUser.szSelected(0)
                    txtName.Text = kpmslib.RetrieveValueFromString("userid", szSelected, """", """")
                    txtemail.Text = kpmslib.RetrieveValueFromString("email", szSelected, """", """")
                    txtTelephone.Text = kpmslib.RetrieveValueFromString("telephone", szSelected, """", """")
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub uctlprojectrc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Polls the upload started by SaveData; while it is still running nothing happens, and the
    ''' next tick checks again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim szFileName As String
        Dim szReturn As String
        Dim bRet As Boolean
        Dim szTmp As String

        If ws.State = UploadState.Complete Or ws.State = UploadState.Failed Then
            ' Stopping the timer first keeps this completion step from running twice for one
            ' upload.
            Timer1.Enabled = False
            szFileName = szProjectID + szExtension
            Try
                If Not (kpmslib.CopyFileToFolder(szHttpPath, 2, szFileName, szReturn)) Then
                    MessageBox.Show(szReturn)
                End If
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Passing "0" releases the record that SaveData locked with "1", whether the upload
            ' completed or failed.
            bRet = kpmslib.LockRecord("rc", "0", szHttpPath, szProjectID, szTmp)
            If bRet Then
                ' The outcome message appears only when the unlock call reports success.
                MessageBox.Show(IIf(ws.State = UploadState.Complete, "Success", "Failure"))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Prepares the control after the caller has set the public fields: it resets the form,
    ''' disables the server-backed buttons when offline, and, only when blRefresh is set, reloads
    ''' the tree from the local file or clears it if that file is missing.
    ''' </summary>
    Public Sub init()
        Try

            resetinput()
            btUserList.Enabled = IIf(szCurrentMode = "Offline", False, True)
            btRetreiveRole.Enabled = IIf(szCurrentMode = "Offline", False, True)
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            If szCurrentMode = "Offline" Then

                ' The tree is cleared before loading so nodes from a previous project do not
                ' remain.
                If System.IO.File.Exists(szDocPath + "\" + szProjectID + szExtension) And blRefresh Then
                    tvProjectTeam.Nodes.Clear()
                    TreeViewDataAccess.LoadTreeViewData(tvProjectTeam, szDocPath + "\" + szProjectID + szExtension)
                Else
                    If blRefresh Then

                        If tvProjectTeam.Nodes.Count > 0 Then
                            tvProjectTeam.Nodes.Clear()
                        End If

                        resetinput()

                    End If

                End If
            Else

                If System.IO.File.Exists(szDocPath + "\" + szProjectID + szExtension) And blRefresh Then
                    tvProjectTeam.Nodes.Clear()
                    TreeViewDataAccess.LoadTreeViewData(tvProjectTeam, szDocPath + "\" + szProjectID + szExtension)
                Else
                    If blRefresh Then

                        If tvProjectTeam.Nodes.Count > 0 Then
                            tvProjectTeam.Nodes.Clear()
                        End If

                        resetinput()

                    End If
                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        If tvProjectTeam.Nodes.Count = 0 Then
            tvProjectTeam.Nodes.Add("Project Team")
        End If
    End Sub


    ''' <summary>
    ''' Unlike mnuAdd, this adds the child without filling the form or setting a Tag, so the new
    ''' node shows an empty form when selected until btAdd stores its data.
    ''' </summary>
    Private Sub AddMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddMemberToolStripMenuItem.Click
        Try

            If tvProjectTeam.Nodes.Count <> 0 Then
                If tvProjectTeam.SelectedNode IsNot Nothing Then
                    tvProjectTeam.SelectedNode.Nodes.Add("New Team member")
                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub DeleteMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMemberToolStripMenuItem.Click
        Try

            If tvProjectTeam.Nodes.Count <> 0 Then
                If tvProjectTeam.SelectedNode IsNot Nothing Then
                    tvProjectTeam.SelectedNode.Remove()
                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Empties every input and defaults the work type to full time; the tree is left untouched.
    ''' </summary>
    Private Sub resetinput()
        txtName.Text = ""
        txtRole.Text = ""
        txtReport.Text = ""
        txtemail.Text = ""
        txtTelephone.Text = ""
        rbFullTime.Checked = True
        txtSkills.Text = ""
        txtRemarks.Text = ""
        txtComments.Text = ""
    End Sub

    ''' <summary>
    ''' Selects the node under the mouse, or Nothing over empty space, so the add and delete
    ''' commands act on the node just clicked rather than on an earlier selection.
    ''' </summary>
    Private Sub tvProjectTeam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvProjectTeam.Click
        tvProjectTeam.SelectedNode = tvProjectTeam.GetNodeAt(tvProjectTeam.PointToClient(System.Windows.Forms.Cursor.Position))
    End Sub

    ''' <summary>
    ''' Acts by toolbar position: 0 previews the tree for printing, 1 loads a chosen team file, and
    ''' 2 downloads the project's file from the server; reordering the toolbar items changes which
    ''' action runs.
    ''' </summary>
    Private Sub tsRC_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsRC.ItemClicked
        Dim szName As String
        Dim i As Integer
        Dim szFile As String
        szFile = szDocPath + "\" + szProjectID + szExtension

        i = tsRC.Items.IndexOf(e.ClickedItem)

        Select Case i
            Case 0
                ' The bitmap matches the tree's size and is disposed after the preview dialog
                ' closes.
                Dim bmImage As New Bitmap(tvProjectTeam.Width, tvProjectTeam.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

                Dim frmPreview As New jaltavan.PrintControl.PrintDocumentForm(tvProjectTeam)
                frmPreview.DrawToBitmap(bmImage, New Rectangle(0, 0, tvProjectTeam.Width, tvProjectTeam.Height))
                Me.Cursor = System.Windows.Forms.Cursors.Default
                '----------------------------------------------------------------------
                'Reactivate the form.
                '----------------------------------------------------------------------
                frmPreview.ShowDialog()
                frmPreview.Activate()
                frmPreview.BringToFront()
                bmImage.Dispose()
            Case 1
                ' Only files ending in _rc.xml are offered, matching the suffix that SaveData
                ' writes.
                OpenFileDialog1.Filter = "(*_rc.xml)|*_rc.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    szFile = OpenFileDialog1.FileName
                    If System.IO.File.Exists(szFile) Then
                        tvProjectTeam.Nodes.Clear()
                        TreeViewDataAccess.LoadTreeViewData(tvProjectTeam, szFile)
                    Else
                        MessageBox.Show(res.GetString("RCFileNotExist", culture1))
                    End If
                End If
            Case 2
                Try 'Download RC
                    Dim uriString As String
                    Dim client As New WebClient
                    ' On success the call returns the server-side name to download in szName; on
                    ' failure szName holds the message that is shown, and the download is skipped.
                    If kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID + szExtension, szName) Then
                    Else
                        MessageBox.Show(szName)
                        Exit Select
                    End If

                    ' The file is fetched from the Uploads folder under the service path and
                    ' written over the local team file.
                    uriString = szHttpPath + "Uploads/" + szName
                    client.DownloadFile(uriString, szFile)
                    ' After the download the same helper is called with mode 5 and the server-side
                    ' name.
                    kpmslib.CopyFileToFolder(szHttpPath, 5, szName, szName)
                Catch exp As Exception
                    kpmslib.SendPCInfo(bConnected, exp.ToString)
                End Try
                ' This check runs even when the download failed, so a local file left from before
                ' is loaded instead.
                If System.IO.File.Exists(szFile) Then
                    TreeViewDataAccess.LoadTreeViewData(tvProjectTeam, szFile)
                Else
                    MessageBox.Show(res.GetString("RCFileNotExist", culture1))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Saves the tree to the local team file and, when online, sends it to the server; the chunked
    ''' upload finishes later in Timer1_Tick.
    ''' </summary>
    Public Function SaveData() As Object
        Dim bRet As Boolean
        Dim szFile As String = szDocPath + "\" + szProjectID + szExtension
        Try

            ' Offline saves touch only the local file and always count as success.
            If szCurrentMode = "Offline" Then
                TreeViewDataAccess.SaveTreeViewData(tvProjectTeam, szFile)
                bRet = True
            Else

                If System.IO.File.Exists(szFile) Then

                    TreeViewDataAccess.SaveTreeViewData(tvProjectTeam, szFile)
                    Dim szOutFile As String = ""
                    Try

                        ' Mode "1" locks the project's team record; if another user holds it, the
                        ' output is "Lock" and the save stops after writing the local file.
                        bRet = kpmslib.LockRecord("rc", "1", szHttpPath, szProjectID, szOutFile)
                        If Not bRet And szOutFile = "Lock" Then
                            MessageBox.Show(res.GetString("RCRecordLock", culture1))

                            Exit Function
                        End If

                        ' bRet now reflects UploadDataFile, while the chunked upload below reports
                        ' its own result through Timer1_Tick.
                        bRet = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFile, szOutFile)
                        ws = New BufferedUpload()
                        ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                        ' Chunks are 64000 bytes, so a 200000-byte file goes up in four chunks,
                        ' the last one 8000 bytes.
                        ws.ChunkSize = 64000

                        ' The upload runs in the background; Timer1 polls ws.State, restores the
                        ' cursor and releases the lock.
                        ws.BeginUploadChunks(szFile)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        Timer1.Enabled = True

                    Catch exp As Exception
                        kpmslib.SendPCInfo(bConnected, exp.ToString)
                        bRet = False
                        ' Releases the lock again so a failed setup does not leave the record
                        ' locked.
                        kpmslib.LockRecord("rc", "0", szHttpPath, szProjectID, szOutFile)
                    End Try
                Else
                    Try
                        ' With no local file yet, creating one requires the right at index 3.
                        If szAccessRights(3) = "1" Then
                            TreeViewDataAccess.SaveTreeViewData(tvProjectTeam, szFile)
                            Dim szTmpOutput As String = ""
                            bRet = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFile, szTmpOutput)
                            ws = New BufferedUpload()
                            ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                            ws.ChunkSize = 64000

                            ws.BeginUploadChunks(szFile)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveRC", culture1))
                            Exit Function
                        End If

                    Catch exp As Exception
                        kpmslib.SendPCInfo(bConnected, exp.ToString)
                    End Try

                End If

            End If

            ' A missing right or a lock conflict leaves by Exit Function before this point, so
            ' this message appears only when a save was attempted and failed.
            If Not bRet Then
                MessageBox.Show(res.GetString("UnableSaveRC", culture1))
            End If

        Catch ex As Exception
            MessageBox.Show(res.GetString("UnableSaveRC", culture1))
        End Try

    End Function

    ''' <summary>
    ''' Validates the name and email before storing the form in the selected node; the name is
    ''' checked before a selected node is required.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        If Not kpmslib.IsValidUserName(txtName.Text) Then
            MessageBox.Show(res.GetString("InvalidUserName", culture1))
            txtName.Focus()
            Exit Sub
        Else
            ' The node is renamed only with its Tag, once the email is valid, so a refused Add
            ' leaves both as they were. With no node selected, Add does nothing.
            If tvProjectTeam.SelectedNode Is Nothing Then Exit Sub
        End If

        If Not kpmslib.IsValidEmailAddress(txtemail.Text) Then
            MessageBox.Show(res.GetString("InvalidEmailAddress", culture1))
            txtemail.Focus()
        Else
            tvProjectTeam.SelectedNode.Text = txtName.Text
            tvProjectTeam.SelectedNode.Tag = GetTeamInfo()
        End If

    End Sub

    Private Sub btReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReset.Click
        resetinput()
    End Sub
    ''' <summary>
    ''' Returns the text of every node in depth-first order in szTmp and the highest used index in
    ''' nSize, using a counting pass to size the array and a filling pass to write it.
    ''' </summary>
    Public Sub GetPersonInfo(ByRef szTmp() As String, ByRef nSize As Integer)
        CallRecursive(tvProjectTeam, szTmp, nSize, False)

        Dim i As Integer = 0
        ' The counting pass adds two per node, so for three nodes nSize is 6 and the array holds
        ' indices 0 to 6, more slots than the fill uses.
        ReDim szTmp(nSize)
        CallRecursive(tvProjectTeam, szTmp, i, True)
        ' After filling three nodes, i is 3; subtracting one gives 2, the index of the last name,
        ' and an empty tree gives 0.
        If i > 0 Then
            i = i - 1
        End If
        nSize = i
    End Sub

    ''' <summary>
    ''' Visits a node before its children: in the fill pass it writes the node's text at nSize and
    ''' advances by one, and in the counting pass it advances by two.
    ''' </summary>
    Private Sub PrintRecursive(ByRef n As TreeNode, ByRef szTmp() As String, ByRef nSize As Integer, ByVal bFill As Boolean)
        ' Print the node.
        If bFill Then
            szTmp(nSize) = n.Text
        Else
            nSize = nSize + 1
        End If


        nSize = nSize + 1
        ' Print each node recursively.
        Dim tn As TreeNode
        For Each tn In n.Nodes
            PrintRecursive(tn, szTmp, nSize, bFill)
        Next
    End Sub

    ''' <summary>
    ''' Starts the walk at every top-level node, so the order is each root followed by its subtree.
    ''' </summary>
    Private Sub CallRecursive(ByRef aTreeView As TreeView, ByRef szTmp() As String, ByRef nSize As Integer, ByVal bFill As Boolean)
        ' Print each node recursively.
        Dim n As TreeNode
        For Each n In aTreeView.Nodes
            PrintRecursive(n, szTmp, nSize, bFill)
        Next
    End Sub
End Class
