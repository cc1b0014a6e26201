<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlprojectrc
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tvProjectTeam As System.Windows.Forms.TreeView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project Team")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlprojectrc))
        Me.tvProjectTeam = New System.Windows.Forms.TreeView
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnu2 = New System.Windows.Forms.MenuItem
        Me.mnuAdd = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImgRC = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PreviewRC = New System.Windows.Forms.PrintPreviewDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.txtSkills = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtRole = New System.Windows.Forms.TextBox
        Me.txtReport = New System.Windows.Forms.TextBox
        Me.txtTelephone = New System.Windows.Forms.MaskedTextBox
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.btReset = New jaltavan.SkinControls.SkinButton
        Me.btAdd = New jaltavan.SkinControls.SkinButton
        Me.rbPoor = New jaltavan.SkinControls.SkinRadioButton
        Me.rbGood = New jaltavan.SkinControls.SkinRadioButton
        Me.JaltavanTabControl1 = New jaltavanTabControl.jaltavanTabControl
        Me.tpSkills = New System.Windows.Forms.TabPage
        Me.tpRemarks = New System.Windows.Forms.TabPage
        Me.tpComments = New System.Windows.Forms.TabPage
        Me.rbFair = New jaltavan.SkinControls.SkinRadioButton
        Me.rbExcellence = New jaltavan.SkinControls.SkinRadioButton
        Me.rbVgood = New jaltavan.SkinControls.SkinRadioButton
        Me.lblName = New System.Windows.Forms.Label
        Me.btRetreiveRole = New jaltavan.SkinControls.SkinButton
        Me.btUserList = New jaltavan.SkinControls.SkinButton
        Me.rbOutsource = New jaltavan.SkinControls.SkinRadioButton
        Me.lbltelephone = New System.Windows.Forms.Label
        Me.rbParttime = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFullTime = New jaltavan.SkinControls.SkinRadioButton
        Me.lblRole = New System.Windows.Forms.Label
        Me.lblworktype = New System.Windows.Forms.Label
        Me.lblReporting = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.tsRC = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ContextMenuStrip1.SuspendLayout()
        Me.JaltavanTabControl1.SuspendLayout()
        Me.tpSkills.SuspendLayout()
        Me.tpRemarks.SuspendLayout()
        Me.tpComments.SuspendLayout()
        Me.tsRC.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvProjectTeam
        '
        Me.tvProjectTeam.AllowDrop = True
        Me.tvProjectTeam.ContextMenu = Me.ContextMenu1
        Me.tvProjectTeam.ContextMenuStrip = Me.ContextMenuStrip1
        Me.tvProjectTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvProjectTeam.HideSelection = False
        Me.tvProjectTeam.ImageIndex = 2
        Me.tvProjectTeam.ImageList = Me.ImgRC
        Me.tvProjectTeam.Location = New System.Drawing.Point(0, 0)
        Me.tvProjectTeam.Name = "tvProjectTeam"
        TreeNode1.Name = ""
        TreeNode1.Text = "Project Team"
        Me.tvProjectTeam.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvProjectTeam.SelectedImageIndex = 2
        Me.tvProjectTeam.Size = New System.Drawing.Size(581, 632)
        Me.tvProjectTeam.TabIndex = 1
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnu2, Me.mnuAdd, Me.mnuDelete})
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "New"
        '
        'mnu2
        '
        Me.mnu2.Index = 1
        Me.mnu2.Text = "-"
        '
        'mnuAdd
        '
        Me.mnuAdd.Index = 2
        Me.mnuAdd.Text = "Add Team member"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 3
        Me.mnuDelete.Text = "Delete Team member"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.AddMemberToolStripMenuItem, Me.DeleteMemberToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(147, 70)
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'AddMemberToolStripMenuItem
        '
        Me.AddMemberToolStripMenuItem.Name = "AddMemberToolStripMenuItem"
        Me.AddMemberToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.AddMemberToolStripMenuItem.Text = "Add Member"
        '
        'DeleteMemberToolStripMenuItem
        '
        Me.DeleteMemberToolStripMenuItem.Name = "DeleteMemberToolStripMenuItem"
        Me.DeleteMemberToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.DeleteMemberToolStripMenuItem.Text = "Delete Member"
        '
        'ImgRC
        '
        Me.ImgRC.ImageStream = CType(resources.GetObject("ImgRC.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgRC.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgRC.Images.SetKeyName(0, "")
        Me.ImgRC.Images.SetKeyName(1, "")
        Me.ImgRC.Images.SetKeyName(2, "")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "015374.ico")
        '
        'Timer1
        '
        '
        'OpenFileDialog1
        '
        '
        'PreviewRC
        '
        Me.PreviewRC.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PreviewRC.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PreviewRC.ClientSize = New System.Drawing.Size(400, 300)
        Me.PreviewRC.Enabled = True
        Me.PreviewRC.Icon = CType(resources.GetObject("PreviewRC.Icon"), System.Drawing.Icon)
        Me.PreviewRC.Name = "PreviewRC"
        Me.PreviewRC.Visible = False
        '
        'txtRemarks
        '
        Me.txtRemarks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.txtRemarks, "Record the remarks for the team member during the project period")
        Me.txtRemarks.Location = New System.Drawing.Point(3, 3)
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtRemarks, True)
        Me.txtRemarks.Size = New System.Drawing.Size(279, 273)
        Me.txtRemarks.TabIndex = 16
        '
        'txtComments
        '
        Me.txtComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.txtComments, "Enter the comments of the team member upon project comletion")
        Me.txtComments.Location = New System.Drawing.Point(0, 0)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtComments, True)
        Me.txtComments.Size = New System.Drawing.Size(285, 279)
        Me.txtComments.TabIndex = 18
        '
        'txtSkills
        '
        Me.txtSkills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me.txtSkills, "Skills Set")
        Me.HelpProvider1.SetHelpString(Me.txtSkills, "Enter the skills set of the team member")
        Me.txtSkills.Location = New System.Drawing.Point(3, 3)
        Me.txtSkills.Multiline = True
        Me.txtSkills.Name = "txtSkills"
        Me.txtSkills.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtSkills, True)
        Me.txtSkills.Size = New System.Drawing.Size(279, 273)
        Me.txtSkills.TabIndex = 14
        '
        'txtName
        '
        Me.HelpProvider1.SetHelpString(Me.txtName, "Enter valid User ID for the team member")
        Me.txtName.Location = New System.Drawing.Point(84, 13)
        Me.txtName.Name = "txtName"
        Me.HelpProvider1.SetShowHelp(Me.txtName, True)
        Me.txtName.Size = New System.Drawing.Size(224, 20)
        Me.txtName.TabIndex = 1
        '
        'txtRole
        '
        Me.HelpProvider1.SetHelpString(Me.txtRole, "Enter role of the team member")
        Me.txtRole.Location = New System.Drawing.Point(84, 45)
        Me.txtRole.Name = "txtRole"
        Me.HelpProvider1.SetShowHelp(Me.txtRole, True)
        Me.txtRole.Size = New System.Drawing.Size(224, 20)
        Me.txtRole.TabIndex = 3
        '
        'txtReport
        '
        Me.HelpProvider1.SetHelpString(Me.txtReport, "The team member report to whom")
        Me.txtReport.Location = New System.Drawing.Point(84, 77)
        Me.txtReport.Name = "txtReport"
        Me.HelpProvider1.SetShowHelp(Me.txtReport, True)
        Me.txtReport.Size = New System.Drawing.Size(224, 20)
        Me.txtReport.TabIndex = 31
        '
        'txtTelephone
        '
        Me.HelpProvider1.SetHelpString(Me.txtTelephone, "Enter the phone no. in (999)9999-9999 format")
        Me.txtTelephone.Location = New System.Drawing.Point(84, 141)
        Me.txtTelephone.Mask = "(999) 0000-0000"
        Me.txtTelephone.Name = "txtTelephone"
        Me.HelpProvider1.SetShowHelp(Me.txtTelephone, True)
        Me.txtTelephone.Size = New System.Drawing.Size(224, 20)
        Me.txtTelephone.TabIndex = 32
        '
        'txtemail
        '
        Me.HelpProvider1.SetHelpString(Me.txtemail, "Enter valid email address of the team member")
        Me.txtemail.Location = New System.Drawing.Point(84, 106)
        Me.txtemail.Name = "txtemail"
        Me.HelpProvider1.SetShowHelp(Me.txtemail, True)
        Me.txtemail.Size = New System.Drawing.Size(224, 20)
        Me.txtemail.TabIndex = 33
        '
        'btReset
        '
        Me.btReset.Location = New System.Drawing.Point(213, 566)
        Me.btReset.Name = "btReset"
        Me.btReset.Size = New System.Drawing.Size(75, 23)
        Me.btReset.TabIndex = 37
        Me.btReset.Tag = ""
        Me.btReset.Text = "Clear"
        Me.btReset.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(40, 566)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 36
        Me.btAdd.Tag = ""
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'rbPoor
        '
        Me.rbPoor.BackColor = System.Drawing.Color.Transparent
        Me.rbPoor.Location = New System.Drawing.Point(16, 524)
        Me.rbPoor.Name = "rbPoor"
        Me.rbPoor.Size = New System.Drawing.Size(48, 24)
        Me.rbPoor.TabIndex = 20
        Me.rbPoor.Tag = "9999"
        Me.rbPoor.Text = "Poor"
        Me.rbPoor.UseVisualStyleBackColor = False
        '
        'rbGood
        '
        Me.rbGood.BackColor = System.Drawing.Color.Transparent
        Me.rbGood.Location = New System.Drawing.Point(112, 524)
        Me.rbGood.Name = "rbGood"
        Me.rbGood.Size = New System.Drawing.Size(56, 24)
        Me.rbGood.TabIndex = 22
        Me.rbGood.Tag = "9999"
        Me.rbGood.Text = "Good"
        Me.rbGood.UseVisualStyleBackColor = False
        '
        'JaltavanTabControl1
        '
        Me.JaltavanTabControl1.Controls.Add(Me.tpSkills)
        Me.JaltavanTabControl1.Controls.Add(Me.tpRemarks)
        Me.JaltavanTabControl1.Controls.Add(Me.tpComments)
        Me.JaltavanTabControl1.Location = New System.Drawing.Point(15, 201)
        Me.JaltavanTabControl1.myBackColor = System.Drawing.SystemColors.Control
        Me.JaltavanTabControl1.Name = "JaltavanTabControl1"
        Me.JaltavanTabControl1.SelectedIndex = 0
        Me.JaltavanTabControl1.Size = New System.Drawing.Size(293, 308)
        Me.JaltavanTabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.JaltavanTabControl1.TabIndex = 34
        '
        'tpSkills
        '
        Me.tpSkills.Controls.Add(Me.txtSkills)
        Me.tpSkills.Location = New System.Drawing.Point(4, 25)
        Me.tpSkills.Name = "tpSkills"
        Me.tpSkills.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSkills.Size = New System.Drawing.Size(285, 279)
        Me.tpSkills.TabIndex = 0
        Me.tpSkills.Text = "Skills"
        Me.tpSkills.UseVisualStyleBackColor = True
        '
        'tpRemarks
        '
        Me.tpRemarks.Controls.Add(Me.txtRemarks)
        Me.tpRemarks.Location = New System.Drawing.Point(4, 25)
        Me.tpRemarks.Name = "tpRemarks"
        Me.tpRemarks.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRemarks.Size = New System.Drawing.Size(285, 279)
        Me.tpRemarks.TabIndex = 1
        Me.tpRemarks.Text = "Remarks"
        Me.tpRemarks.UseVisualStyleBackColor = True
        '
        'tpComments
        '
        Me.tpComments.Controls.Add(Me.txtComments)
        Me.tpComments.Location = New System.Drawing.Point(4, 25)
        Me.tpComments.Name = "tpComments"
        Me.tpComments.Size = New System.Drawing.Size(285, 279)
        Me.tpComments.TabIndex = 2
        Me.tpComments.Text = "Comments"
        '
        'rbFair
        '
        Me.rbFair.BackColor = System.Drawing.Color.Transparent
        Me.rbFair.Location = New System.Drawing.Point(64, 524)
        Me.rbFair.Name = "rbFair"
        Me.rbFair.Size = New System.Drawing.Size(48, 24)
        Me.rbFair.TabIndex = 21
        Me.rbFair.Tag = "9999"
        Me.rbFair.Text = "Fair"
        Me.rbFair.UseVisualStyleBackColor = False
        '
        'rbExcellence
        '
        Me.rbExcellence.BackColor = System.Drawing.Color.Transparent
        Me.rbExcellence.Location = New System.Drawing.Point(248, 524)
        Me.rbExcellence.Name = "rbExcellence"
        Me.rbExcellence.Size = New System.Drawing.Size(80, 24)
        Me.rbExcellence.TabIndex = 23
        Me.rbExcellence.Tag = "9999"
        Me.rbExcellence.Text = "Excellence"
        Me.rbExcellence.UseVisualStyleBackColor = False
        '
        'rbVgood
        '
        Me.rbVgood.BackColor = System.Drawing.Color.Transparent
        Me.rbVgood.Location = New System.Drawing.Point(168, 524)
        Me.rbVgood.Name = "rbVgood"
        Me.rbVgood.Size = New System.Drawing.Size(80, 24)
        Me.rbVgood.TabIndex = 24
        Me.rbVgood.Tag = "9999"
        Me.rbVgood.Text = "Very Good"
        Me.rbVgood.UseVisualStyleBackColor = False
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(28, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(40, 23)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'btRetreiveRole
        '
        Me.btRetreiveRole.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.btRetreiveRole.Image = CType(resources.GetObject("btRetreiveRole.Image"), System.Drawing.Image)
        Me.btRetreiveRole.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btRetreiveRole.Location = New System.Drawing.Point(316, 45)
        Me.btRetreiveRole.Name = "btRetreiveRole"
        Me.btRetreiveRole.Size = New System.Drawing.Size(24, 23)
        Me.btRetreiveRole.TabIndex = 30
        '
        'btUserList
        '
        Me.btUserList.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btUserList.Image = CType(resources.GetObject("btUserList.Image"), System.Drawing.Image)
        Me.btUserList.Location = New System.Drawing.Point(316, 13)
        Me.btUserList.Name = "btUserList"
        Me.btUserList.Size = New System.Drawing.Size(24, 23)
        Me.btUserList.TabIndex = 29
        Me.btUserList.UseVisualStyleBackColor = False
        '
        'rbOutsource
        '
        Me.rbOutsource.BackColor = System.Drawing.Color.Transparent
        Me.rbOutsource.Location = New System.Drawing.Point(228, 169)
        Me.rbOutsource.Name = "rbOutsource"
        Me.rbOutsource.Size = New System.Drawing.Size(94, 24)
        Me.rbOutsource.TabIndex = 13
        Me.rbOutsource.Tag = "9999"
        Me.rbOutsource.Text = "Outsourcing"
        Me.rbOutsource.UseVisualStyleBackColor = False
        '
        'lbltelephone
        '
        Me.lbltelephone.Location = New System.Drawing.Point(12, 141)
        Me.lbltelephone.Name = "lbltelephone"
        Me.lbltelephone.Size = New System.Drawing.Size(64, 16)
        Me.lbltelephone.TabIndex = 8
        Me.lbltelephone.Text = "Telephone"
        '
        'rbParttime
        '
        Me.rbParttime.BackColor = System.Drawing.Color.Transparent
        Me.rbParttime.Location = New System.Drawing.Point(156, 173)
        Me.rbParttime.Name = "rbParttime"
        Me.rbParttime.Size = New System.Drawing.Size(72, 16)
        Me.rbParttime.TabIndex = 12
        Me.rbParttime.Tag = "9999"
        Me.rbParttime.Text = "PartTime"
        Me.rbParttime.UseVisualStyleBackColor = False
        '
        'rbFullTime
        '
        Me.rbFullTime.BackColor = System.Drawing.Color.Transparent
        Me.rbFullTime.Location = New System.Drawing.Point(84, 173)
        Me.rbFullTime.Name = "rbFullTime"
        Me.rbFullTime.Size = New System.Drawing.Size(72, 16)
        Me.rbFullTime.TabIndex = 11
        Me.rbFullTime.Tag = "9999"
        Me.rbFullTime.Text = "Full Time"
        Me.rbFullTime.UseVisualStyleBackColor = False
        '
        'lblRole
        '
        Me.lblRole.Location = New System.Drawing.Point(36, 45)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.Size = New System.Drawing.Size(32, 23)
        Me.lblRole.TabIndex = 2
        Me.lblRole.Text = "Role"
        '
        'lblworktype
        '
        Me.lblworktype.Location = New System.Drawing.Point(12, 173)
        Me.lblworktype.Name = "lblworktype"
        Me.lblworktype.Size = New System.Drawing.Size(64, 24)
        Me.lblworktype.TabIndex = 10
        Me.lblworktype.Text = "Work Type"
        '
        'lblReporting
        '
        Me.lblReporting.Location = New System.Drawing.Point(20, 77)
        Me.lblReporting.Name = "lblReporting"
        Me.lblReporting.Size = New System.Drawing.Size(64, 16)
        Me.lblReporting.TabIndex = 17
        Me.lblReporting.Text = "Report to"
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(36, 109)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(40, 16)
        Me.lblEmail.TabIndex = 6
        Me.lblEmail.Text = "Email"
        '
        'tsRC
        '
        Me.tsRC.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsRC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload})
        Me.tsRC.Location = New System.Drawing.Point(0, 0)
        Me.tsRC.Name = "tsRC"
        Me.tsRC.Size = New System.Drawing.Size(930, 31)
        Me.tsRC.TabIndex = 11
        '
        'tsPreview
        '
        Me.tsPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPreview.Image = CType(resources.GetObject("tsPreview.Image"), System.Drawing.Image)
        Me.tsPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(28, 28)
        Me.tsPreview.ToolTipText = "Preview"
        '
        'tsRetrieve
        '
        Me.tsRetrieve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRetrieve.Image = CType(resources.GetObject("tsRetrieve.Image"), System.Drawing.Image)
        Me.tsRetrieve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRetrieve.Name = "tsRetrieve"
        Me.tsRetrieve.Size = New System.Drawing.Size(28, 28)
        Me.tsRetrieve.ToolTipText = "Retrieve"
        '
        'tsDownload
        '
        Me.tsDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDownload.Image = CType(resources.GetObject("tsDownload.Image"), System.Drawing.Image)
        Me.tsDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDownload.Name = "tsDownload"
        Me.tsDownload.Size = New System.Drawing.Size(28, 28)
        Me.tsDownload.ToolTipText = "Download"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.btReset)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Controls.Add(Me.lbltelephone)
        Me.Panel1.Controls.Add(Me.btAdd)
        Me.Panel1.Controls.Add(Me.rbOutsource)
        Me.Panel1.Controls.Add(Me.rbPoor)
        Me.Panel1.Controls.Add(Me.rbParttime)
        Me.Panel1.Controls.Add(Me.btUserList)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.rbGood)
        Me.Panel1.Controls.Add(Me.btRetreiveRole)
        Me.Panel1.Controls.Add(Me.rbFullTime)
        Me.Panel1.Controls.Add(Me.JaltavanTabControl1)
        Me.Panel1.Controls.Add(Me.lblRole)
        Me.Panel1.Controls.Add(Me.txtReport)
        Me.Panel1.Controls.Add(Me.rbFair)
        Me.Panel1.Controls.Add(Me.lblworktype)
        Me.Panel1.Controls.Add(Me.txtTelephone)
        Me.Panel1.Controls.Add(Me.txtemail)
        Me.Panel1.Controls.Add(Me.txtRole)
        Me.Panel1.Controls.Add(Me.lblEmail)
        Me.Panel1.Controls.Add(Me.rbVgood)
        Me.Panel1.Controls.Add(Me.rbExcellence)
        Me.Panel1.Controls.Add(Me.lblReporting)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(581, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(349, 632)
        Me.Panel1.TabIndex = 12
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tvProjectTeam)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(581, 632)
        Me.Panel2.TabIndex = 13
        '
        'uctlprojectrc
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsRC)
        Me.Name = "uctlprojectrc"
        Me.Size = New System.Drawing.Size(930, 663)
        Me.Tag = ""
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.JaltavanTabControl1.ResumeLayout(False)
        Me.tpSkills.ResumeLayout(False)
        Me.tpSkills.PerformLayout()
        Me.tpRemarks.ResumeLayout(False)
        Me.tpRemarks.PerformLayout()
        Me.tpComments.ResumeLayout(False)
        Me.tpComments.PerformLayout()
        Me.tsRC.ResumeLayout(False)
        Me.tsRC.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImgRC As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnu2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewRC As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents rbPoor As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbGood As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFair As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExcellence As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbVgood As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtReport As System.Windows.Forms.TextBox
    Friend WithEvents btRetreiveRole As jaltavan.SkinControls.SkinButton
    Friend WithEvents btUserList As jaltavan.SkinControls.SkinButton
    Friend WithEvents rbOutsource As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbParttime As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFullTime As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents lblworktype As System.Windows.Forms.Label
    Friend WithEvents lblReporting As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtRole As System.Windows.Forms.TextBox
    Friend WithEvents lblRole As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lbltelephone As System.Windows.Forms.Label
    Friend WithEvents txtSkills As System.Windows.Forms.TextBox
    Friend WithEvents tsRC As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents JaltavanTabControl1 As jaltavanTabControl.jaltavanTabControl
    Friend WithEvents tpSkills As System.Windows.Forms.TabPage
    Friend WithEvents tpRemarks As System.Windows.Forms.TabPage
    Friend WithEvents tpComments As System.Windows.Forms.TabPage
    Friend WithEvents btReset As jaltavan.SkinControls.SkinButton
    Friend WithEvents btAdd As jaltavan.SkinControls.SkinButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
