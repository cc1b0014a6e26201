Partial Class ctlprojectcp
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlprojectcp))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Stakeholder")
        Me.btReset = New jaltavan.SkinControls.SkinButton
        Me.btAdd = New jaltavan.SkinControls.SkinButton
        Me.cgpCommunication = New Indigo.CollapsibleGroupBox
        Me.chkMeeting = New jaltavan.SkinControls.SkinCheckBox
        Me.chkEmail = New jaltavan.SkinControls.SkinCheckBox
        Me.chkPhone = New jaltavan.SkinControls.SkinCheckBox
        Me.rbMonthly = New jaltavan.SkinControls.SkinRadioButton
        Me.lblStatusReport = New System.Windows.Forms.Label
        Me.rbWeekly = New jaltavan.SkinControls.SkinRadioButton
        Me.rbBiweekly = New jaltavan.SkinControls.SkinRadioButton
        Me.lblNotify = New System.Windows.Forms.Label
        Me.rbDaily = New jaltavan.SkinControls.SkinRadioButton
        Me.txtMobileNo = New System.Windows.Forms.MaskedTextBox
        Me.txtOfficeNo = New System.Windows.Forms.MaskedTextBox
        Me.btUserList = New jaltavan.SkinControls.SkinButton
        Me.lblStakeholder = New System.Windows.Forms.Label
        Me.txtStakeholder = New System.Windows.Forms.TextBox
        Me.txtRemarks = New System.Windows.Forms.RichTextBox
        Me.lblRemarks = New System.Windows.Forms.Label
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblOfficeNo = New System.Windows.Forms.Label
        Me.lblMobileNo = New System.Windows.Forms.Label
        Me.tvcp = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddStakeholderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteStakeholderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.tsCP = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cgpCommunication.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tsCP.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btReset
        '
        Me.btReset.Location = New System.Drawing.Point(255, 552)
        Me.btReset.Name = "btReset"
        Me.btReset.Size = New System.Drawing.Size(75, 23)
        Me.btReset.TabIndex = 35
        Me.btReset.Text = "Clear"
        Me.btReset.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(82, 552)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 34
        Me.btAdd.Tag = ""
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'cgpCommunication
        '
        Me.cgpCommunication.BackColor = System.Drawing.Color.Transparent
        Me.cgpCommunication.Controls.Add(Me.chkMeeting)
        Me.cgpCommunication.Controls.Add(Me.chkEmail)
        Me.cgpCommunication.Controls.Add(Me.chkPhone)
        Me.cgpCommunication.Controls.Add(Me.rbMonthly)
        Me.cgpCommunication.Controls.Add(Me.lblStatusReport)
        Me.cgpCommunication.Controls.Add(Me.rbWeekly)
        Me.cgpCommunication.Controls.Add(Me.rbBiweekly)
        Me.cgpCommunication.Controls.Add(Me.lblNotify)
        Me.cgpCommunication.Controls.Add(Me.rbDaily)
        Me.cgpCommunication.Location = New System.Drawing.Point(5, 432)
        Me.cgpCommunication.Name = "cgpCommunication"
        Me.cgpCommunication.Size = New System.Drawing.Size(374, 89)
        Me.cgpCommunication.TabIndex = 33
        Me.cgpCommunication.TabStop = False
        Me.cgpCommunication.Text = "Communication"
        '
        'chkMeeting
        '
        Me.chkMeeting.BackColor = System.Drawing.Color.Transparent
        Me.chkMeeting.Location = New System.Drawing.Point(222, 28)
        Me.chkMeeting.Name = "chkMeeting"
        Me.chkMeeting.Size = New System.Drawing.Size(64, 24)
        Me.chkMeeting.TabIndex = 13
        Me.chkMeeting.Tag = "9999"
        Me.chkMeeting.Text = "Meeting"
        Me.chkMeeting.UseVisualStyleBackColor = False
        '
        'chkEmail
        '
        Me.chkEmail.BackColor = System.Drawing.Color.Transparent
        Me.chkEmail.Location = New System.Drawing.Point(150, 28)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Size = New System.Drawing.Size(64, 24)
        Me.chkEmail.TabIndex = 12
        Me.chkEmail.Tag = "9999"
        Me.chkEmail.Text = "Email"
        Me.chkEmail.UseVisualStyleBackColor = False
        '
        'chkPhone
        '
        Me.chkPhone.BackColor = System.Drawing.Color.Transparent
        Me.chkPhone.Location = New System.Drawing.Point(86, 28)
        Me.chkPhone.Name = "chkPhone"
        Me.chkPhone.Size = New System.Drawing.Size(64, 24)
        Me.chkPhone.TabIndex = 11
        Me.chkPhone.Tag = "9999"
        Me.chkPhone.Text = "Phone"
        Me.chkPhone.UseVisualStyleBackColor = False
        '
        'rbMonthly
        '
        Me.rbMonthly.BackColor = System.Drawing.Color.Transparent
        Me.rbMonthly.Location = New System.Drawing.Point(297, 60)
        Me.rbMonthly.Name = "rbMonthly"
        Me.rbMonthly.Size = New System.Drawing.Size(69, 24)
        Me.rbMonthly.TabIndex = 17
        Me.rbMonthly.Tag = "9999"
        Me.rbMonthly.Text = "Monthly"
        Me.rbMonthly.UseVisualStyleBackColor = False
        '
        'lblStatusReport
        '
        Me.lblStatusReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatusReport.Location = New System.Drawing.Point(14, 60)
        Me.lblStatusReport.Name = "lblStatusReport"
        Me.lblStatusReport.Size = New System.Drawing.Size(62, 16)
        Me.lblStatusReport.TabIndex = 20
        Me.lblStatusReport.Text = "Frequency:"
        Me.lblStatusReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbWeekly
        '
        Me.rbWeekly.BackColor = System.Drawing.Color.Transparent
        Me.rbWeekly.Location = New System.Drawing.Point(150, 60)
        Me.rbWeekly.Name = "rbWeekly"
        Me.rbWeekly.Size = New System.Drawing.Size(64, 24)
        Me.rbWeekly.TabIndex = 15
        Me.rbWeekly.Tag = "9999"
        Me.rbWeekly.Text = "Weekly"
        Me.rbWeekly.UseVisualStyleBackColor = False
        '
        'rbBiweekly
        '
        Me.rbBiweekly.BackColor = System.Drawing.Color.Transparent
        Me.rbBiweekly.Location = New System.Drawing.Point(222, 60)
        Me.rbBiweekly.Name = "rbBiweekly"
        Me.rbBiweekly.Size = New System.Drawing.Size(80, 24)
        Me.rbBiweekly.TabIndex = 16
        Me.rbBiweekly.Tag = "9999"
        Me.rbBiweekly.Text = "Bi-Weekly"
        Me.rbBiweekly.UseVisualStyleBackColor = False
        '
        'lblNotify
        '
        Me.lblNotify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNotify.Location = New System.Drawing.Point(14, 28)
        Me.lblNotify.Name = "lblNotify"
        Me.lblNotify.Size = New System.Drawing.Size(64, 16)
        Me.lblNotify.TabIndex = 16
        Me.lblNotify.Text = "Notified By:"
        Me.lblNotify.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'rbDaily
        '
        Me.rbDaily.BackColor = System.Drawing.Color.Transparent
        Me.rbDaily.Location = New System.Drawing.Point(86, 60)
        Me.rbDaily.Name = "rbDaily"
        Me.rbDaily.Size = New System.Drawing.Size(48, 24)
        Me.rbDaily.TabIndex = 14
        Me.rbDaily.Tag = "9999"
        Me.rbDaily.Text = "Daily"
        Me.rbDaily.UseVisualStyleBackColor = False
        '
        'txtMobileNo
        '
        Me.HelpProvider1.SetHelpString(Me.txtMobileNo, "Enter mobile no. in (999)9999-9999 format")
        Me.txtMobileNo.Location = New System.Drawing.Point(92, 201)
        Me.txtMobileNo.Mask = "(999) 0000-0000"
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.HelpProvider1.SetShowHelp(Me.txtMobileNo, True)
        Me.txtMobileNo.Size = New System.Drawing.Size(256, 20)
        Me.txtMobileNo.TabIndex = 32
        '
        'txtOfficeNo
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtOfficeNo, "Phone no.")
        Me.HelpProvider1.SetHelpString(Me.txtOfficeNo, "Enter the phone number in (999)9999-9999 format")
        Me.txtOfficeNo.Location = New System.Drawing.Point(92, 175)
        Me.txtOfficeNo.Mask = "(999) 0000-0000"
        Me.txtOfficeNo.Name = "txtOfficeNo"
        Me.HelpProvider1.SetShowHelp(Me.txtOfficeNo, True)
        Me.txtOfficeNo.Size = New System.Drawing.Size(256, 20)
        Me.txtOfficeNo.TabIndex = 31
        '
        'btUserList
        '
        Me.btUserList.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btUserList.Image = CType(resources.GetObject("btUserList.Image"), System.Drawing.Image)
        Me.btUserList.Location = New System.Drawing.Point(355, 17)
        Me.btUserList.Name = "btUserList"
        Me.btUserList.Size = New System.Drawing.Size(24, 23)
        Me.btUserList.TabIndex = 30
        Me.btUserList.UseVisualStyleBackColor = False
        '
        'lblStakeholder
        '
        Me.lblStakeholder.BackColor = System.Drawing.Color.Transparent
        Me.lblStakeholder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStakeholder.Location = New System.Drawing.Point(19, 17)
        Me.lblStakeholder.Name = "lblStakeholder"
        Me.lblStakeholder.Size = New System.Drawing.Size(64, 23)
        Me.lblStakeholder.TabIndex = 18
        Me.lblStakeholder.Text = "Stakeholder "
        '
        'txtStakeholder
        '
        Me.txtStakeholder.AcceptsTab = True
        Me.HelpProvider1.SetHelpString(Me.txtStakeholder, "Enter valid user id of the stakeholder ")
        Me.txtStakeholder.Location = New System.Drawing.Point(92, 19)
        Me.txtStakeholder.Name = "txtStakeholder"
        Me.HelpProvider1.SetShowHelp(Me.txtStakeholder, True)
        Me.txtStakeholder.Size = New System.Drawing.Size(256, 20)
        Me.txtStakeholder.TabIndex = 1
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(92, 253)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(256, 164)
        Me.txtRemarks.TabIndex = 10
        Me.txtRemarks.Text = ""
        '
        'lblRemarks
        '
        Me.lblRemarks.BackColor = System.Drawing.Color.Transparent
        Me.lblRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemarks.Location = New System.Drawing.Point(27, 253)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(56, 23)
        Me.lblRemarks.TabIndex = 16
        Me.lblRemarks.Text = "Remarks"
        '
        'txtDepartment
        '
        Me.txtDepartment.Location = New System.Drawing.Point(92, 123)
        Me.txtDepartment.Name = "txtDepartment"
        Me.HelpProvider1.SetShowHelp(Me.txtDepartment, True)
        Me.txtDepartment.Size = New System.Drawing.Size(256, 20)
        Me.txtDepartment.TabIndex = 5
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(92, 97)
        Me.txtCompany.Name = "txtCompany"
        Me.HelpProvider1.SetShowHelp(Me.txtCompany, True)
        Me.txtCompany.Size = New System.Drawing.Size(256, 20)
        Me.txtCompany.TabIndex = 4
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(92, 71)
        Me.txtLastName.Name = "txtLastName"
        Me.HelpProvider1.SetShowHelp(Me.txtLastName, True)
        Me.txtLastName.Size = New System.Drawing.Size(256, 20)
        Me.txtLastName.TabIndex = 3
        '
        'lblCompany
        '
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompany.Location = New System.Drawing.Point(28, 97)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(64, 23)
        Me.lblCompany.TabIndex = 10
        Me.lblCompany.Text = "Company"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(20, 45)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(64, 23)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.AcceptsTab = True
        Me.txtFirstName.Location = New System.Drawing.Point(92, 45)
        Me.txtFirstName.Name = "txtFirstName"
        Me.HelpProvider1.SetShowHelp(Me.txtFirstName, True)
        Me.txtFirstName.Size = New System.Drawing.Size(256, 20)
        Me.txtFirstName.TabIndex = 2
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastName.Location = New System.Drawing.Point(20, 71)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(64, 23)
        Me.lblLastName.TabIndex = 8
        Me.lblLastName.Text = "Last Name"
        '
        'lblDepartment
        '
        Me.lblDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepartment.Location = New System.Drawing.Point(20, 123)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(64, 23)
        Me.lblDepartment.TabIndex = 14
        Me.lblDepartment.Text = "Department"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(92, 149)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(256, 20)
        Me.txtTitle.TabIndex = 6
        '
        'txtemail
        '
        Me.HelpProvider1.SetHelpString(Me.txtemail, "Enter email in xx@xxx.com format")
        Me.txtemail.Location = New System.Drawing.Point(92, 227)
        Me.txtemail.Name = "txtemail"
        Me.HelpProvider1.SetShowHelp(Me.txtemail, True)
        Me.txtemail.Size = New System.Drawing.Size(256, 20)
        Me.txtemail.TabIndex = 9
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(36, 149)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(56, 23)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Job Title"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(43, 227)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(40, 23)
        Me.lblEmail.TabIndex = 12
        Me.lblEmail.Text = "Email"
        '
        'lblOfficeNo
        '
        Me.lblOfficeNo.BackColor = System.Drawing.Color.Transparent
        Me.lblOfficeNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOfficeNo.Location = New System.Drawing.Point(6, 175)
        Me.lblOfficeNo.Name = "lblOfficeNo"
        Me.lblOfficeNo.Size = New System.Drawing.Size(80, 24)
        Me.lblOfficeNo.TabIndex = 4
        Me.lblOfficeNo.Text = "Office Tel No."
        '
        'lblMobileNo
        '
        Me.lblMobileNo.BackColor = System.Drawing.Color.Transparent
        Me.lblMobileNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMobileNo.Location = New System.Drawing.Point(22, 201)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(64, 23)
        Me.lblMobileNo.TabIndex = 6
        Me.lblMobileNo.Text = "Mobile No."
        '
        'tvcp
        '
        Me.tvcp.AllowDrop = True
        Me.tvcp.ContextMenuStrip = Me.ContextMenuStrip1
        Me.tvcp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me.tvcp, "Stakeholder list")
        Me.tvcp.ImageIndex = 0
        Me.tvcp.ImageList = Me.ImageList1
        Me.tvcp.Location = New System.Drawing.Point(0, 0)
        Me.tvcp.Name = "tvcp"
        TreeNode1.Name = ""
        TreeNode1.Text = "Stakeholder"
        Me.tvcp.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvcp.SelectedImageIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.tvcp, True)
        Me.tvcp.Size = New System.Drawing.Size(552, 595)
        Me.tvcp.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.AddStakeholderToolStripMenuItem, Me.DeleteStakeholderToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(166, 70)
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'AddStakeholderToolStripMenuItem
        '
        Me.AddStakeholderToolStripMenuItem.Name = "AddStakeholderToolStripMenuItem"
        Me.AddStakeholderToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddStakeholderToolStripMenuItem.Text = "Add Stakeholder"
        '
        'DeleteStakeholderToolStripMenuItem
        '
        Me.DeleteStakeholderToolStripMenuItem.Name = "DeleteStakeholderToolStripMenuItem"
        Me.DeleteStakeholderToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.DeleteStakeholderToolStripMenuItem.Text = "Delete Stakeholder"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "015374.ico")
        '
        'Timer1
        '
        '
        'HelpProvider1
        '
        '
        'tsCP
        '
        Me.tsCP.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsCP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload})
        Me.tsCP.Location = New System.Drawing.Point(0, 0)
        Me.tsCP.Name = "tsCP"
        Me.tsCP.Size = New System.Drawing.Size(934, 31)
        Me.tsCP.TabIndex = 5
        '
        'tsPreview
        '
        Me.tsPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPreview.Image = CType(resources.GetObject("tsPreview.Image"), System.Drawing.Image)
        Me.tsPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(28, 28)
        Me.tsPreview.ToolTipText = "Preview/Print"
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
        Me.Panel1.Controls.Add(Me.txtMobileNo)
        Me.Panel1.Controls.Add(Me.lblStakeholder)
        Me.Panel1.Controls.Add(Me.btAdd)
        Me.Panel1.Controls.Add(Me.cgpCommunication)
        Me.Panel1.Controls.Add(Me.txtOfficeNo)
        Me.Panel1.Controls.Add(Me.lblMobileNo)
        Me.Panel1.Controls.Add(Me.btUserList)
        Me.Panel1.Controls.Add(Me.lblOfficeNo)
        Me.Panel1.Controls.Add(Me.lblEmail)
        Me.Panel1.Controls.Add(Me.txtStakeholder)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.txtRemarks)
        Me.Panel1.Controls.Add(Me.txtemail)
        Me.Panel1.Controls.Add(Me.lblRemarks)
        Me.Panel1.Controls.Add(Me.txtTitle)
        Me.Panel1.Controls.Add(Me.txtDepartment)
        Me.Panel1.Controls.Add(Me.lblDepartment)
        Me.Panel1.Controls.Add(Me.txtCompany)
        Me.Panel1.Controls.Add(Me.lblLastName)
        Me.Panel1.Controls.Add(Me.txtLastName)
        Me.Panel1.Controls.Add(Me.txtFirstName)
        Me.Panel1.Controls.Add(Me.lblCompany)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(552, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(382, 595)
        Me.Panel1.TabIndex = 18
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tvcp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(552, 595)
        Me.Panel2.TabIndex = 19
        '
        'ctlprojectcp
        '
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsCP)
        Me.Name = "ctlprojectcp"
        Me.Size = New System.Drawing.Size(934, 626)
        Me.cgpCommunication.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tsCP.ResumeLayout(False)
        Me.tsCP.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddStakeholderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteStakeholderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtMobileNo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtOfficeNo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cgpCommunication As Indigo.CollapsibleGroupBox
    Friend WithEvents chkMeeting As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents chkEmail As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents chkPhone As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents rbMonthly As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents lblStatusReport As System.Windows.Forms.Label
    Friend WithEvents rbWeekly As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbBiweekly As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents lblNotify As System.Windows.Forms.Label
    Friend WithEvents rbDaily As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents tsCP As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents btReset As jaltavan.SkinControls.SkinButton
    Friend WithEvents btAdd As jaltavan.SkinControls.SkinButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tvcp As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblMobileNo As System.Windows.Forms.Label
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblOfficeNo As System.Windows.Forms.Label
    Friend WithEvents lblRemarks As System.Windows.Forms.Label
    Friend WithEvents lblStakeholder As System.Windows.Forms.Label
    Friend WithEvents txtStakeholder As System.Windows.Forms.TextBox
    Friend WithEvents txtRemarks As System.Windows.Forms.RichTextBox
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents btUserList As jaltavan.SkinControls.SkinButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
