<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlDocumentIndex
    Inherits System.Windows.Forms.UserControl

    'uctlDocumentIndex overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlDocumentIndex))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.lblModifiedby = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lvDocumentList = New System.Windows.Forms.ListView
        Me.chDocumentName = New System.Windows.Forms.ColumnHeader
        Me.chCategory = New System.Windows.Forms.ColumnHeader
        Me.chCreationDate = New System.Windows.Forms.ColumnHeader
        Me.chCreatedBy = New System.Windows.Forms.ColumnHeader
        Me.chModifiedBy = New System.Windows.Forms.ColumnHeader
        Me.chSharedBy = New System.Windows.Forms.ColumnHeader
        Me.chVersionNo = New System.Windows.Forms.ColumnHeader
        Me.chFileName = New System.Windows.Forms.ColumnHeader
        Me.chStatus = New System.Windows.Forms.ColumnHeader
        Me.VersonMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckOutM = New System.Windows.Forms.ToolStripMenuItem
        Me.VersionHistoryM = New System.Windows.Forms.ToolStripMenuItem
        Me.FileM = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewM = New System.Windows.Forms.ToolStripMenuItem
        Me.ForwardM = New System.Windows.Forms.ToolStripMenuItem
        Me.PromoteVersionM = New System.Windows.Forms.ToolStripMenuItem
        Me.AccessControlM = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteM = New System.Windows.Forms.ToolStripMenuItem
        Me.FaxM = New System.Windows.Forms.ToolStripMenuItem
        Me.gridSharedBy = New FlexCell.Grid
        Me.btUserList = New jaltavan.SkinControls.SkinButton
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.txtCreatedBy = New System.Windows.Forms.TextBox
        Me.btBrowse = New jaltavan.SkinControls.SkinButton
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.lblVersionNo = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.rtKeywords = New System.Windows.Forms.RichTextBox
        Me.lblKeywords = New System.Windows.Forms.Label
        Me.txtDocumentName = New System.Windows.Forms.TextBox
        Me.lblSharedBy = New System.Windows.Forms.Label
        Me.lblCreatedBy = New System.Windows.Forms.Label
        Me.DocumentCategory = New System.Windows.Forms.Label
        Me.lblDocumentName = New System.Windows.Forms.Label
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tbDocumentIndex = New System.Windows.Forms.ToolBar
        Me.tbSave = New System.Windows.Forms.ToolBarButton
        Me.tbNewDoc = New System.Windows.Forms.ToolBarButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tbReset = New System.Windows.Forms.ToolBarButton
        Me.Panel1.SuspendLayout()
        Me.VersonMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtVersion)
        Me.Panel1.Controls.Add(Me.lblModifiedby)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.lvDocumentList)
        Me.Panel1.Controls.Add(Me.gridSharedBy)
        Me.Panel1.Controls.Add(Me.btUserList)
        Me.Panel1.Controls.Add(Me.txtStatus)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.txtCategory)
        Me.Panel1.Controls.Add(Me.txtCreatedBy)
        Me.Panel1.Controls.Add(Me.btBrowse)
        Me.Panel1.Controls.Add(Me.txtFileName)
        Me.Panel1.Controls.Add(Me.lblVersionNo)
        Me.Panel1.Controls.Add(Me.lblFileName)
        Me.Panel1.Controls.Add(Me.rtKeywords)
        Me.Panel1.Controls.Add(Me.lblKeywords)
        Me.Panel1.Controls.Add(Me.txtDocumentName)
        Me.Panel1.Controls.Add(Me.lblSharedBy)
        Me.Panel1.Controls.Add(Me.lblCreatedBy)
        Me.Panel1.Controls.Add(Me.DocumentCategory)
        Me.Panel1.Controls.Add(Me.lblDocumentName)
        Me.Panel1.Location = New System.Drawing.Point(0, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(944, 628)
        Me.Panel1.TabIndex = 0
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(468, 112)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(73, 20)
        Me.txtVersion.TabIndex = 34
        '
        'lblModifiedby
        '
        Me.lblModifiedby.AutoSize = True
        Me.lblModifiedby.Location = New System.Drawing.Point(479, 19)
        Me.lblModifiedby.Name = "lblModifiedby"
        Me.lblModifiedby.Size = New System.Drawing.Size(62, 13)
        Me.lblModifiedby.TabIndex = 33
        Me.lblModifiedby.Text = "Modified By"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(547, 13)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(216, 20)
        Me.TextBox1.TabIndex = 32
        '
        'lvDocumentList
        '
        Me.lvDocumentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDocumentList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDocumentName, Me.chCategory, Me.chCreationDate, Me.chCreatedBy, Me.chModifiedBy, Me.chSharedBy, Me.chVersionNo, Me.chFileName, Me.chStatus})
        Me.lvDocumentList.ContextMenuStrip = Me.VersonMenu
        Me.lvDocumentList.FullRowSelect = True
        Me.lvDocumentList.Location = New System.Drawing.Point(0, 328)
        Me.lvDocumentList.Name = "lvDocumentList"
        Me.lvDocumentList.Size = New System.Drawing.Size(865, 323)
        Me.lvDocumentList.TabIndex = 0
        Me.lvDocumentList.UseCompatibleStateImageBehavior = False
        Me.lvDocumentList.View = System.Windows.Forms.View.Details
        '
        'chDocumentName
        '
        Me.chDocumentName.Text = "Document Name"
        Me.chDocumentName.Width = 108
        '
        'chCategory
        '
        Me.chCategory.Text = "Category"
        Me.chCategory.Width = 128
        '
        'chCreationDate
        '
        Me.chCreationDate.Text = "Creation Date"
        Me.chCreationDate.Width = 115
        '
        'chCreatedBy
        '
        Me.chCreatedBy.Text = "Created By"
        Me.chCreatedBy.Width = 134
        '
        'chModifiedBy
        '
        Me.chModifiedBy.Text = "Modified By"
        Me.chModifiedBy.Width = 92
        '
        'chSharedBy
        '
        Me.chSharedBy.Text = "Shared By"
        Me.chSharedBy.Width = 179
        '
        'chVersionNo
        '
        Me.chVersionNo.Text = "Version No."
        '
        'chFileName
        '
        Me.chFileName.Text = "File Name"
        '
        'chStatus
        '
        Me.chStatus.Text = "Status"
        '
        'VersonMenu
        '
        Me.VersonMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckOutM, Me.VersionHistoryM, Me.FileM})
        Me.VersonMenu.Name = "VersonMenu"
        Me.VersonMenu.Size = New System.Drawing.Size(147, 70)
        '
        'CheckOutM
        '
        Me.CheckOutM.Name = "CheckOutM"
        Me.CheckOutM.Size = New System.Drawing.Size(146, 22)
        Me.CheckOutM.Text = "Check out"
        Me.CheckOutM.ToolTipText = "Check-Out file"
        '
        'VersionHistoryM
        '
        Me.VersionHistoryM.Name = "VersionHistoryM"
        Me.VersionHistoryM.Size = New System.Drawing.Size(146, 22)
        Me.VersionHistoryM.Text = "Version History"
        '
        'FileM
        '
        Me.FileM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewM, Me.ForwardM, Me.PromoteVersionM, Me.AccessControlM, Me.DeleteM, Me.FaxM})
        Me.FileM.Name = "FileM"
        Me.FileM.Size = New System.Drawing.Size(146, 22)
        Me.FileM.Text = "File Control"
        '
        'PreviewM
        '
        Me.PreviewM.Name = "PreviewM"
        Me.PreviewM.Size = New System.Drawing.Size(152, 22)
        Me.PreviewM.Text = "Preview"
        '
        'ForwardM
        '
        Me.ForwardM.Name = "ForwardM"
        Me.ForwardM.Size = New System.Drawing.Size(152, 22)
        Me.ForwardM.Text = "Forward"
        '
        'PromoteVersionM
        '
        Me.PromoteVersionM.Name = "PromoteVersionM"
        Me.PromoteVersionM.Size = New System.Drawing.Size(152, 22)
        Me.PromoteVersionM.Text = "Promote Version"
        '
        'AccessControlM
        '
        Me.AccessControlM.Name = "AccessControlM"
        Me.AccessControlM.Size = New System.Drawing.Size(152, 22)
        Me.AccessControlM.Text = "Access Control"
        '
        'DeleteM
        '
        Me.DeleteM.Name = "DeleteM"
        Me.DeleteM.Size = New System.Drawing.Size(152, 22)
        Me.DeleteM.Text = "Delete "
        '
        'FaxM
        '
        Me.FaxM.Name = "FaxM"
        Me.FaxM.Size = New System.Drawing.Size(152, 22)
        Me.FaxM.Text = "Fax"
        '
        'gridSharedBy
        '
        Me.gridSharedBy.BackColorBkg = System.Drawing.Color.LightSteelBlue
        Me.gridSharedBy.CellBorderColorFixed = System.Drawing.SystemColors.ActiveCaptionText
        Me.gridSharedBy.CheckedImage = CType(resources.GetObject("gridSharedBy.CheckedImage"), System.Drawing.Bitmap)
        Me.gridSharedBy.Cols = 5
        Me.gridSharedBy.Location = New System.Drawing.Point(547, 48)
        Me.gridSharedBy.Name = "gridSharedBy"
        Me.gridSharedBy.Rows = 20
        Me.gridSharedBy.ScrollBars = FlexCell.ScrollBarsEnum.Vertical
        Me.gridSharedBy.Size = New System.Drawing.Size(354, 260)
        Me.gridSharedBy.TabIndex = 31
        Me.gridSharedBy.UncheckedImage = CType(resources.GetObject("gridSharedBy.UncheckedImage"), System.Drawing.Bitmap)
        '
        'btUserList
        '
        Me.btUserList.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btUserList.Image = CType(resources.GetObject("btUserList.Image"), System.Drawing.Image)
        Me.btUserList.Location = New System.Drawing.Point(907, 48)
        Me.btUserList.Name = "btUserList"
        Me.btUserList.Size = New System.Drawing.Size(24, 23)
        Me.btUserList.TabIndex = 30
        Me.btUserList.UseVisualStyleBackColor = False
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(876, 12)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(23, 20)
        Me.txtStatus.TabIndex = 22
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(831, 13)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 23)
        Me.lblStatus.TabIndex = 21
        Me.lblStatus.Text = "Status"
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(112, 48)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(280, 20)
        Me.txtCategory.TabIndex = 20
        '
        'txtCreatedBy
        '
        Me.txtCreatedBy.Location = New System.Drawing.Point(112, 80)
        Me.txtCreatedBy.Name = "txtCreatedBy"
        Me.txtCreatedBy.Size = New System.Drawing.Size(280, 20)
        Me.txtCreatedBy.TabIndex = 19
        '
        'btBrowse
        '
        Me.btBrowse.Location = New System.Drawing.Point(412, 288)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(80, 24)
        Me.btBrowse.TabIndex = 17
        Me.btBrowse.Text = "Browse"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(112, 288)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(280, 20)
        Me.txtFileName.TabIndex = 16
        '
        'lblVersionNo
        '
        Me.lblVersionNo.BackColor = System.Drawing.Color.Transparent
        Me.lblVersionNo.Location = New System.Drawing.Point(398, 115)
        Me.lblVersionNo.Name = "lblVersionNo"
        Me.lblVersionNo.Size = New System.Drawing.Size(64, 23)
        Me.lblVersionNo.TabIndex = 15
        Me.lblVersionNo.Text = "Version No."
        '
        'lblFileName
        '
        Me.lblFileName.BackColor = System.Drawing.Color.Transparent
        Me.lblFileName.Location = New System.Drawing.Point(16, 288)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(64, 23)
        Me.lblFileName.TabIndex = 14
        Me.lblFileName.Text = "File Name"
        '
        'rtKeywords
        '
        Me.rtKeywords.Location = New System.Drawing.Point(112, 112)
        Me.rtKeywords.Name = "rtKeywords"
        Me.rtKeywords.Size = New System.Drawing.Size(280, 168)
        Me.rtKeywords.TabIndex = 13
        Me.rtKeywords.Text = ""
        '
        'lblKeywords
        '
        Me.lblKeywords.BackColor = System.Drawing.Color.Transparent
        Me.lblKeywords.Location = New System.Drawing.Point(16, 112)
        Me.lblKeywords.Name = "lblKeywords"
        Me.lblKeywords.Size = New System.Drawing.Size(64, 23)
        Me.lblKeywords.TabIndex = 12
        Me.lblKeywords.Text = "Keywords"
        '
        'txtDocumentName
        '
        Me.txtDocumentName.Location = New System.Drawing.Point(112, 16)
        Me.txtDocumentName.Name = "txtDocumentName"
        Me.txtDocumentName.Size = New System.Drawing.Size(280, 20)
        Me.txtDocumentName.TabIndex = 6
        '
        'lblSharedBy
        '
        Me.lblSharedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblSharedBy.Location = New System.Drawing.Point(484, 48)
        Me.lblSharedBy.Name = "lblSharedBy"
        Me.lblSharedBy.Size = New System.Drawing.Size(64, 16)
        Me.lblSharedBy.TabIndex = 5
        Me.lblSharedBy.Text = "Shared By"
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblCreatedBy.Location = New System.Drawing.Point(16, 80)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.Size = New System.Drawing.Size(80, 16)
        Me.lblCreatedBy.TabIndex = 4
        Me.lblCreatedBy.Text = "Created By"
        '
        'DocumentCategory
        '
        Me.DocumentCategory.BackColor = System.Drawing.Color.Transparent
        Me.DocumentCategory.Location = New System.Drawing.Point(16, 48)
        Me.DocumentCategory.Name = "DocumentCategory"
        Me.DocumentCategory.Size = New System.Drawing.Size(80, 16)
        Me.DocumentCategory.TabIndex = 2
        Me.DocumentCategory.Text = "Category"
        '
        'lblDocumentName
        '
        Me.lblDocumentName.BackColor = System.Drawing.Color.Transparent
        Me.lblDocumentName.Location = New System.Drawing.Point(16, 16)
        Me.lblDocumentName.Name = "lblDocumentName"
        Me.lblDocumentName.Size = New System.Drawing.Size(96, 16)
        Me.lblDocumentName.TabIndex = 0
        Me.lblDocumentName.Text = "Document Name"
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        Me.imageList1.Images.SetKeyName(3, "")
        Me.imageList1.Images.SetKeyName(4, "")
        Me.imageList1.Images.SetKeyName(5, "")
        Me.imageList1.Images.SetKeyName(6, "save.ico")
        Me.imageList1.Images.SetKeyName(7, "in.ico")
        Me.imageList1.Images.SetKeyName(8, "out.ico")
        '
        'tbDocumentIndex
        '
        Me.tbDocumentIndex.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbDocumentIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbDocumentIndex.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbSave, Me.tbNewDoc, Me.tbReset})
        Me.tbDocumentIndex.DropDownArrows = True
        Me.tbDocumentIndex.ImageList = Me.imageList1
        Me.tbDocumentIndex.Location = New System.Drawing.Point(0, 0)
        Me.tbDocumentIndex.Name = "tbDocumentIndex"
        Me.tbDocumentIndex.ShowToolTips = True
        Me.tbDocumentIndex.Size = New System.Drawing.Size(944, 37)
        Me.tbDocumentIndex.TabIndex = 2
        '
        'tbSave
        '
        Me.tbSave.ImageIndex = 6
        Me.tbSave.Name = "tbSave"
        Me.tbSave.ToolTipText = "Create document"
        '
        'tbNewDoc
        '
        Me.tbNewDoc.ImageIndex = 0
        Me.tbNewDoc.Name = "tbNewDoc"
        '
        'tbReset
        '
        Me.tbReset.ImageIndex = 8
        Me.tbReset.Name = "tbReset"
        '
        'uctlDocumentIndex
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.tbDocumentIndex)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "uctlDocumentIndex"
        Me.Size = New System.Drawing.Size(944, 666)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.VersonMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbNewDoc As System.Windows.Forms.ToolBarButton
    Friend WithEvents VersonMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckOutM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionHistoryM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForwardM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromoteVersionM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccessControlM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaxM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblModifiedby As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chModifiedBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tbReset As System.Windows.Forms.ToolBarButton
    Friend WithEvents gridSharedBy As FlexCell.Grid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDocumentName As System.Windows.Forms.Label
    Friend WithEvents DocumentCategory As System.Windows.Forms.Label
    Friend WithEvents lblCreatedBy As System.Windows.Forms.Label
    Friend WithEvents lblSharedBy As System.Windows.Forms.Label
    Friend WithEvents txtDocumentName As System.Windows.Forms.TextBox
    Friend WithEvents lblKeywords As System.Windows.Forms.Label
    Friend WithEvents rtKeywords As System.Windows.Forms.RichTextBox
    Friend WithEvents lvDocumentList As System.Windows.Forms.ListView
    Friend WithEvents tbDocumentIndex As System.Windows.Forms.ToolBar
    Friend WithEvents chDocumentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCreationDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCreatedBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSharedBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btBrowse As jaltavan.SkinControls.SkinButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chVersionNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtCreatedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblVersionNo As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents btUserList As jaltavan.SkinControls.SkinButton
End Class
