<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class uctlprojectwbsm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
        Me.components = New System.ComponentModel.Container
        Dim LithiumControlMatrix1 As New System.Drawing.Drawing2D.Matrix
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlprojectwbsm))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuNewDiagram = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCentre = New System.Windows.Forms.MenuItem
        Me.mnuAddChild = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuRotate = New System.Windows.Forms.MenuItem
        Me.mnuVertical = New System.Windows.Forms.MenuItem
        Me.mnuHorizontal = New System.Windows.Forms.MenuItem
        Me.mnuZoomIn = New System.Windows.Forms.MenuItem
        Me.mnuZoomOut = New System.Windows.Forms.MenuItem
        Me.wbscontrol = New jaltavan.wbs.LithiumControl
        Me.details = New System.Windows.Forms.TabControl
        Me.tbMember = New System.Windows.Forms.TabPage
        Me.gbWBS = New System.Windows.Forms.GroupBox
        Me.rbWork = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFixed = New jaltavan.SkinControls.SkinRadioButton
        Me.lblCostType = New System.Windows.Forms.Label
        Me.lbPerson = New System.Windows.Forms.ListBox
        Me.btUserList = New jaltavan.SkinControls.SkinButton
        Me.txtTaskNo = New System.Windows.Forms.TextBox
        Me.numCost = New System.Windows.Forms.NumericUpDown
        Me.NumDuration = New System.Windows.Forms.NumericUpDown
        Me.lblDateIssued = New System.Windows.Forms.Label
        Me.dtDueDate = New System.Windows.Forms.DateTimePicker
        Me.lblDuedate = New System.Windows.Forms.Label
        Me.lblCost = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.txtTaskDescription = New System.Windows.Forms.TextBox
        Me.lblTaskDescription = New System.Windows.Forms.Label
        Me.lblPersonAssigne = New System.Windows.Forms.Label
        Me.lblTaskNo = New System.Windows.Forms.Label
        Me.gbApprovedBy = New System.Windows.Forms.GroupBox
        Me.lblApprovedDate = New System.Windows.Forms.Label
        Me.dtApprovedDate = New System.Windows.Forms.DateTimePicker
        Me.chkApproved = New jaltavan.SkinControls.SkinCheckBox
        Me.gbinterdependency = New System.Windows.Forms.GroupBox
        Me.txtAfterTask = New System.Windows.Forms.TextBox
        Me.lblAfterTask = New System.Windows.Forms.Label
        Me.dtIssuedDate = New System.Windows.Forms.DateTimePicker
        Me.tbObjective = New System.Windows.Forms.TabPage
        Me.gbObjective = New System.Windows.Forms.GroupBox
        Me.txtProductDescription = New System.Windows.Forms.TextBox
        Me.txtQuantifiedObjectives = New System.Windows.Forms.TextBox
        Me.lblProductDescription = New System.Windows.Forms.Label
        Me.lblQuantifiedObjectives = New System.Windows.Forms.Label
        Me.tbCriteria = New System.Windows.Forms.TabPage
        Me.gbCriteria = New System.Windows.Forms.GroupBox
        Me.txtAssumption = New System.Windows.Forms.TextBox
        Me.lblAssumption = New System.Windows.Forms.Label
        Me.txtAcceptanceCriteria = New System.Windows.Forms.TextBox
        Me.lblAcceptanceCriteria = New System.Windows.Forms.Label
        Me.tbDeliverables = New System.Windows.Forms.TabPage
        Me.gbDeliverables = New System.Windows.Forms.GroupBox
        Me.txtResourcesAssigned = New System.Windows.Forms.TextBox
        Me.txtDeliverables = New System.Windows.Forms.TextBox
        Me.lblResourcesAssigned = New System.Windows.Forms.Label
        Me.lblDeliverables = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PreviewWBS = New System.Windows.Forms.PrintPreviewDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.tsWBS = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.tsExpand = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsPERT = New System.Windows.Forms.ToolStripButton
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.btAdd = New jaltavan.SkinControls.SkinButton
        Me.btReset = New jaltavan.SkinControls.SkinButton
        Me.details.SuspendLayout()
        Me.tbMember.SuspendLayout()
        Me.gbWBS.SuspendLayout()
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbApprovedBy.SuspendLayout()
        Me.gbinterdependency.SuspendLayout()
        Me.tbObjective.SuspendLayout()
        Me.gbObjective.SuspendLayout()
        Me.tbCriteria.SuspendLayout()
        Me.gbCriteria.SuspendLayout()
        Me.tbDeliverables.SuspendLayout()
        Me.gbDeliverables.SuspendLayout()
        Me.tsWBS.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewDiagram, Me.MenuItem2, Me.mnuCentre, Me.mnuAddChild, Me.mnuDelete, Me.MenuItem1, Me.mnuRotate, Me.mnuZoomIn, Me.mnuZoomOut})
        '
        'mnuNewDiagram
        '
        Me.mnuNewDiagram.Index = 0
        Me.mnuNewDiagram.Text = "New Diagram"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuCentre
        '
        Me.mnuCentre.Index = 2
        Me.mnuCentre.Text = "Centre"
        '
        'mnuAddChild
        '
        Me.mnuAddChild.Index = 3
        Me.mnuAddChild.Text = "Add Child"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 4
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'mnuRotate
        '
        Me.mnuRotate.Index = 6
        Me.mnuRotate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVertical, Me.mnuHorizontal})
        Me.mnuRotate.Text = "Rotate"
        '
        'mnuVertical
        '
        Me.mnuVertical.Index = 0
        Me.mnuVertical.Text = "Vertical"
        '
        'mnuHorizontal
        '
        Me.mnuHorizontal.Index = 1
        Me.mnuHorizontal.Text = "Horizontal"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Index = 7
        Me.mnuZoomIn.Text = "Zoom In"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Index = 8
        Me.mnuZoomOut.Text = "Zoom Out"
        '
        'wbscontrol
        '
        Me.wbscontrol.AutoScroll = True
        Me.wbscontrol.BackColor = System.Drawing.SystemColors.Window
        Me.wbscontrol.BranchHeight = 70
        Me.wbscontrol.ConnectionType = jaltavan.wbs.ConnectionType.Line
        Me.wbscontrol.ContextMenu = Me.ContextMenu1
        Me.wbscontrol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me.wbscontrol, "WBS")
        Me.HelpProvider1.SetHelpString(Me.wbscontrol, "Create Work Breakdown Structure")
        Me.wbscontrol.LayoutDirection = jaltavan.wbs.TreeDirection.Vertical
        Me.wbscontrol.LayoutEnabled = True
        Me.wbscontrol.Location = New System.Drawing.Point(0, 0)
        Me.wbscontrol.Name = "wbscontrol"
        Me.HelpProvider1.SetShowHelp(Me.wbscontrol, True)
        Me.wbscontrol.Size = New System.Drawing.Size(555, 604)
        Me.wbscontrol.TabIndex = 1
        Me.wbscontrol.WordSpacing = 20
        Me.wbscontrol.Xtransform = LithiumControlMatrix1
        '
        'details
        '
        Me.details.Controls.Add(Me.tbMember)
        Me.details.Controls.Add(Me.tbObjective)
        Me.details.Controls.Add(Me.tbCriteria)
        Me.details.Controls.Add(Me.tbDeliverables)
        Me.details.Dock = System.Windows.Forms.DockStyle.Fill
        Me.details.Location = New System.Drawing.Point(0, 0)
        Me.details.Multiline = True
        Me.details.Name = "details"
        Me.details.SelectedIndex = 0
        Me.details.Size = New System.Drawing.Size(329, 604)
        Me.details.TabIndex = 3
        Me.details.Tag = ""
        '
        'tbMember
        '
        Me.tbMember.AutoScroll = True
        Me.tbMember.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tbMember.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbMember.Controls.Add(Me.gbWBS)
        Me.tbMember.Location = New System.Drawing.Point(4, 22)
        Me.tbMember.Name = "tbMember"
        Me.tbMember.Size = New System.Drawing.Size(321, 578)
        Me.tbMember.TabIndex = 0
        Me.tbMember.Text = "WBS Dictionary"
        Me.tbMember.UseVisualStyleBackColor = True
        '
        'gbWBS
        '
        Me.gbWBS.BackColor = System.Drawing.Color.Transparent
        Me.gbWBS.Controls.Add(Me.btReset)
        Me.gbWBS.Controls.Add(Me.btAdd)
        Me.gbWBS.Controls.Add(Me.rbWork)
        Me.gbWBS.Controls.Add(Me.rbFixed)
        Me.gbWBS.Controls.Add(Me.lblCostType)
        Me.gbWBS.Controls.Add(Me.lbPerson)
        Me.gbWBS.Controls.Add(Me.btUserList)
        Me.gbWBS.Controls.Add(Me.txtTaskNo)
        Me.gbWBS.Controls.Add(Me.numCost)
        Me.gbWBS.Controls.Add(Me.NumDuration)
        Me.gbWBS.Controls.Add(Me.lblDateIssued)
        Me.gbWBS.Controls.Add(Me.dtDueDate)
        Me.gbWBS.Controls.Add(Me.lblDuedate)
        Me.gbWBS.Controls.Add(Me.lblCost)
        Me.gbWBS.Controls.Add(Me.lblDuration)
        Me.gbWBS.Controls.Add(Me.txtTaskDescription)
        Me.gbWBS.Controls.Add(Me.lblTaskDescription)
        Me.gbWBS.Controls.Add(Me.lblPersonAssigne)
        Me.gbWBS.Controls.Add(Me.lblTaskNo)
        Me.gbWBS.Controls.Add(Me.gbApprovedBy)
        Me.gbWBS.Controls.Add(Me.gbinterdependency)
        Me.gbWBS.Controls.Add(Me.dtIssuedDate)
        Me.gbWBS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbWBS.Location = New System.Drawing.Point(0, 0)
        Me.gbWBS.Name = "gbWBS"
        Me.gbWBS.Size = New System.Drawing.Size(319, 576)
        Me.gbWBS.TabIndex = 40
        Me.gbWBS.TabStop = False
        '
        'rbWork
        '
        Me.rbWork.AutoSize = True
        Me.rbWork.BackColor = System.Drawing.Color.Transparent
        Me.rbWork.Location = New System.Drawing.Point(214, 350)
        Me.rbWork.Name = "rbWork"
        Me.rbWork.Size = New System.Drawing.Size(51, 17)
        Me.rbWork.TabIndex = 66
        Me.rbWork.TabStop = True
        Me.rbWork.Tag = "9999"
        Me.rbWork.Text = "Work"
        Me.rbWork.UseVisualStyleBackColor = True
        '
        'rbFixed
        '
        Me.rbFixed.AutoSize = True
        Me.rbFixed.BackColor = System.Drawing.Color.Transparent
        Me.rbFixed.Location = New System.Drawing.Point(88, 350)
        Me.rbFixed.Name = "rbFixed"
        Me.rbFixed.Size = New System.Drawing.Size(50, 17)
        Me.rbFixed.TabIndex = 65
        Me.rbFixed.TabStop = True
        Me.rbFixed.Tag = "9999"
        Me.rbFixed.Text = "Fixed"
        Me.rbFixed.UseVisualStyleBackColor = True
        '
        'lblCostType
        '
        Me.lblCostType.AutoSize = True
        Me.lblCostType.Location = New System.Drawing.Point(25, 352)
        Me.lblCostType.Name = "lblCostType"
        Me.lblCostType.Size = New System.Drawing.Size(55, 13)
        Me.lblCostType.TabIndex = 64
        Me.lblCostType.Text = "Cost Type"
        '
        'lbPerson
        '
        Me.lbPerson.FormattingEnabled = True
        Me.lbPerson.Location = New System.Drawing.Point(88, 65)
        Me.lbPerson.Name = "lbPerson"
        Me.lbPerson.ScrollAlwaysVisible = True
        Me.lbPerson.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbPerson.Size = New System.Drawing.Size(192, 121)
        Me.lbPerson.TabIndex = 62
        '
        'btUserList
        '
        Me.btUserList.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btUserList.Image = CType(resources.GetObject("btUserList.Image"), System.Drawing.Image)
        Me.btUserList.Location = New System.Drawing.Point(286, 64)
        Me.btUserList.Name = "btUserList"
        Me.btUserList.Size = New System.Drawing.Size(20, 23)
        Me.btUserList.TabIndex = 60
        Me.btUserList.UseVisualStyleBackColor = False
        '
        'txtTaskNo
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtTaskNo, "Task No.")
        Me.HelpProvider1.SetHelpString(Me.txtTaskNo, "The task no. (or WBS Code)  is automatically generated ")
        Me.txtTaskNo.Location = New System.Drawing.Point(88, 16)
        Me.txtTaskNo.Name = "txtTaskNo"
        Me.HelpProvider1.SetShowHelp(Me.txtTaskNo, True)
        Me.txtTaskNo.Size = New System.Drawing.Size(216, 20)
        Me.txtTaskNo.TabIndex = 58
        '
        'numCost
        '
        Me.numCost.DecimalPlaces = 2
        Me.HelpProvider1.SetHelpKeyword(Me.numCost, "Estimated Cost")
        Me.HelpProvider1.SetHelpString(Me.numCost, "Enter the estimated cost for completing the task")
        Me.numCost.Location = New System.Drawing.Point(87, 376)
        Me.numCost.Maximum = New Decimal(New Integer() {1316134912, 2328, 0, 0})
        Me.numCost.Name = "numCost"
        Me.HelpProvider1.SetShowHelp(Me.numCost, True)
        Me.numCost.Size = New System.Drawing.Size(218, 20)
        Me.numCost.TabIndex = 52
        '
        'NumDuration
        '
        Me.HelpProvider1.SetHelpKeyword(Me.NumDuration, "Task Duration")
        Me.HelpProvider1.SetHelpString(Me.NumDuration, "Enter the duration for task completion")
        Me.NumDuration.Location = New System.Drawing.Point(248, 400)
        Me.NumDuration.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumDuration.Name = "NumDuration"
        Me.HelpProvider1.SetShowHelp(Me.NumDuration, True)
        Me.NumDuration.Size = New System.Drawing.Size(56, 20)
        Me.NumDuration.TabIndex = 51
        '
        'lblDateIssued
        '
        Me.lblDateIssued.BackColor = System.Drawing.Color.Transparent
        Me.lblDateIssued.Location = New System.Drawing.Point(25, 40)
        Me.lblDateIssued.Name = "lblDateIssued"
        Me.lblDateIssued.Size = New System.Drawing.Size(64, 20)
        Me.lblDateIssued.TabIndex = 50
        Me.lblDateIssued.Text = "Date Issued"
        '
        'dtDueDate
        '
        Me.dtDueDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtDueDate, "Enter the due date of the task")
        Me.dtDueDate.Location = New System.Drawing.Point(87, 400)
        Me.dtDueDate.Name = "dtDueDate"
        Me.HelpProvider1.SetShowHelp(Me.dtDueDate, True)
        Me.dtDueDate.Size = New System.Drawing.Size(91, 20)
        Me.dtDueDate.TabIndex = 37
        '
        'lblDuedate
        '
        Me.lblDuedate.BackColor = System.Drawing.Color.Transparent
        Me.lblDuedate.Location = New System.Drawing.Point(24, 404)
        Me.lblDuedate.Name = "lblDuedate"
        Me.lblDuedate.Size = New System.Drawing.Size(56, 24)
        Me.lblDuedate.TabIndex = 36
        Me.lblDuedate.Text = "Due Date"
        '
        'lblCost
        '
        Me.lblCost.BackColor = System.Drawing.Color.Transparent
        Me.lblCost.Location = New System.Drawing.Point(25, 376)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(63, 28)
        Me.lblCost.TabIndex = 31
        Me.lblCost.Text = "Expected Cost"
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.Color.Transparent
        Me.lblDuration.Location = New System.Drawing.Point(183, 400)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(59, 29)
        Me.lblDuration.TabIndex = 29
        Me.lblDuration.Text = "Expected Duration"
        '
        'txtTaskDescription
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtTaskDescription, "task description")
        Me.HelpProvider1.SetHelpString(Me.txtTaskDescription, "The details description of the task")
        Me.txtTaskDescription.Location = New System.Drawing.Point(88, 195)
        Me.txtTaskDescription.Multiline = True
        Me.txtTaskDescription.Name = "txtTaskDescription"
        Me.txtTaskDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtTaskDescription, True)
        Me.txtTaskDescription.Size = New System.Drawing.Size(216, 147)
        Me.txtTaskDescription.TabIndex = 23
        '
        'lblTaskDescription
        '
        Me.lblTaskDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskDescription.Location = New System.Drawing.Point(19, 198)
        Me.lblTaskDescription.Name = "lblTaskDescription"
        Me.lblTaskDescription.Size = New System.Drawing.Size(64, 35)
        Me.lblTaskDescription.TabIndex = 17
        Me.lblTaskDescription.Text = "Task Description"
        '
        'lblPersonAssigne
        '
        Me.lblPersonAssigne.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonAssigne.Location = New System.Drawing.Point(25, 64)
        Me.lblPersonAssigne.Name = "lblPersonAssigne"
        Me.lblPersonAssigne.Size = New System.Drawing.Size(58, 32)
        Me.lblPersonAssigne.TabIndex = 6
        Me.lblPersonAssigne.Text = "Person Assigned"
        '
        'lblTaskNo
        '
        Me.lblTaskNo.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskNo.Location = New System.Drawing.Point(25, 19)
        Me.lblTaskNo.Name = "lblTaskNo"
        Me.lblTaskNo.Size = New System.Drawing.Size(58, 17)
        Me.lblTaskNo.TabIndex = 35
        Me.lblTaskNo.Text = "Task No"
        '
        'gbApprovedBy
        '
        Me.gbApprovedBy.BackColor = System.Drawing.Color.Transparent
        Me.gbApprovedBy.Controls.Add(Me.lblApprovedDate)
        Me.gbApprovedBy.Controls.Add(Me.dtApprovedDate)
        Me.gbApprovedBy.Controls.Add(Me.chkApproved)
        Me.gbApprovedBy.Location = New System.Drawing.Point(22, 475)
        Me.gbApprovedBy.Name = "gbApprovedBy"
        Me.gbApprovedBy.Size = New System.Drawing.Size(282, 51)
        Me.gbApprovedBy.TabIndex = 46
        Me.gbApprovedBy.TabStop = False
        Me.gbApprovedBy.Tag = "9999"
        Me.gbApprovedBy.Text = "Approved By"
        '
        'lblApprovedDate
        '
        Me.lblApprovedDate.BackColor = System.Drawing.Color.Transparent
        Me.lblApprovedDate.Location = New System.Drawing.Point(16, 24)
        Me.lblApprovedDate.Name = "lblApprovedDate"
        Me.lblApprovedDate.Size = New System.Drawing.Size(32, 24)
        Me.lblApprovedDate.TabIndex = 44
        Me.lblApprovedDate.Text = "Date"
        '
        'dtApprovedDate
        '
        Me.dtApprovedDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpKeyword(Me.dtApprovedDate, "Approval date")
        Me.HelpProvider1.SetHelpString(Me.dtApprovedDate, "Enter the approval date of the task")
        Me.dtApprovedDate.Location = New System.Drawing.Point(64, 24)
        Me.dtApprovedDate.Name = "dtApprovedDate"
        Me.HelpProvider1.SetShowHelp(Me.dtApprovedDate, True)
        Me.dtApprovedDate.Size = New System.Drawing.Size(112, 20)
        Me.dtApprovedDate.TabIndex = 45
        '
        'chkApproved
        '
        Me.chkApproved.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.chkApproved, "Approval")
        Me.HelpProvider1.SetHelpString(Me.chkApproved, "Check the box for task approval by project manager")
        Me.chkApproved.Location = New System.Drawing.Point(192, 24)
        Me.chkApproved.Name = "chkApproved"
        Me.HelpProvider1.SetShowHelp(Me.chkApproved, True)
        Me.chkApproved.Size = New System.Drawing.Size(72, 16)
        Me.chkApproved.TabIndex = 54
        Me.chkApproved.Tag = "9999"
        Me.chkApproved.Text = "Approved "
        Me.chkApproved.UseVisualStyleBackColor = False
        '
        'gbinterdependency
        '
        Me.gbinterdependency.BackColor = System.Drawing.Color.Transparent
        Me.gbinterdependency.Controls.Add(Me.txtAfterTask)
        Me.gbinterdependency.Controls.Add(Me.lblAfterTask)
        Me.gbinterdependency.Location = New System.Drawing.Point(22, 430)
        Me.gbinterdependency.Name = "gbinterdependency"
        Me.gbinterdependency.Size = New System.Drawing.Size(282, 40)
        Me.gbinterdependency.TabIndex = 47
        Me.gbinterdependency.TabStop = False
        Me.gbinterdependency.Tag = "9999"
        Me.gbinterdependency.Text = "Interdependency"
        '
        'txtAfterTask
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtAfterTask, "Task Dependency")
        Me.HelpProvider1.SetHelpString(Me.txtAfterTask, "Enter the dependency of the task")
        Me.txtAfterTask.Location = New System.Drawing.Point(140, 13)
        Me.txtAfterTask.Name = "txtAfterTask"
        Me.HelpProvider1.SetShowHelp(Me.txtAfterTask, True)
        Me.txtAfterTask.Size = New System.Drawing.Size(137, 20)
        Me.txtAfterTask.TabIndex = 41
        '
        'lblAfterTask
        '
        Me.lblAfterTask.BackColor = System.Drawing.Color.Transparent
        Me.lblAfterTask.Location = New System.Drawing.Point(53, 16)
        Me.lblAfterTask.Name = "lblAfterTask"
        Me.lblAfterTask.Size = New System.Drawing.Size(88, 16)
        Me.lblAfterTask.TabIndex = 40
        Me.lblAfterTask.Text = "After this task"
        '
        'dtIssuedDate
        '
        Me.dtIssuedDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtIssuedDate, "The issue date of the task")
        Me.dtIssuedDate.Location = New System.Drawing.Point(88, 40)
        Me.dtIssuedDate.Name = "dtIssuedDate"
        Me.HelpProvider1.SetShowHelp(Me.dtIssuedDate, True)
        Me.dtIssuedDate.Size = New System.Drawing.Size(216, 20)
        Me.dtIssuedDate.TabIndex = 38
        Me.dtIssuedDate.Value = New Date(2005, 9, 21, 14, 56, 53, 238)
        '
        'tbObjective
        '
        Me.tbObjective.AutoScroll = True
        Me.tbObjective.Controls.Add(Me.gbObjective)
        Me.tbObjective.Location = New System.Drawing.Point(4, 22)
        Me.tbObjective.Name = "tbObjective"
        Me.tbObjective.Padding = New System.Windows.Forms.Padding(3)
        Me.tbObjective.Size = New System.Drawing.Size(321, 578)
        Me.tbObjective.TabIndex = 1
        Me.tbObjective.Text = "Objective"
        Me.tbObjective.UseVisualStyleBackColor = True
        '
        'gbObjective
        '
        Me.gbObjective.BackColor = System.Drawing.Color.Transparent
        Me.gbObjective.Controls.Add(Me.txtProductDescription)
        Me.gbObjective.Controls.Add(Me.txtQuantifiedObjectives)
        Me.gbObjective.Controls.Add(Me.lblProductDescription)
        Me.gbObjective.Controls.Add(Me.lblQuantifiedObjectives)
        Me.gbObjective.Location = New System.Drawing.Point(1, 3)
        Me.gbObjective.Name = "gbObjective"
        Me.gbObjective.Size = New System.Drawing.Size(317, 572)
        Me.gbObjective.TabIndex = 0
        Me.gbObjective.TabStop = False
        '
        'txtProductDescription
        '
        Me.HelpProvider1.SetHelpString(Me.txtProductDescription, "Enter the description of accomplished product")
        Me.txtProductDescription.Location = New System.Drawing.Point(77, 275)
        Me.txtProductDescription.Multiline = True
        Me.txtProductDescription.Name = "txtProductDescription"
        Me.txtProductDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtProductDescription, True)
        Me.txtProductDescription.Size = New System.Drawing.Size(230, 280)
        Me.txtProductDescription.TabIndex = 29
        '
        'txtQuantifiedObjectives
        '
        Me.HelpProvider1.SetHelpString(Me.txtQuantifiedObjectives, "Enter the Quantified Objectives of the task e.g. completed document")
        Me.txtQuantifiedObjectives.Location = New System.Drawing.Point(77, 16)
        Me.txtQuantifiedObjectives.Multiline = True
        Me.txtQuantifiedObjectives.Name = "txtQuantifiedObjectives"
        Me.txtQuantifiedObjectives.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtQuantifiedObjectives, True)
        Me.txtQuantifiedObjectives.Size = New System.Drawing.Size(230, 253)
        Me.txtQuantifiedObjectives.TabIndex = 28
        '
        'lblProductDescription
        '
        Me.lblProductDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblProductDescription.Location = New System.Drawing.Point(6, 275)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(64, 34)
        Me.lblProductDescription.TabIndex = 27
        Me.lblProductDescription.Text = "Product Description"
        '
        'lblQuantifiedObjectives
        '
        Me.lblQuantifiedObjectives.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantifiedObjectives.Location = New System.Drawing.Point(6, 16)
        Me.lblQuantifiedObjectives.Name = "lblQuantifiedObjectives"
        Me.lblQuantifiedObjectives.Size = New System.Drawing.Size(64, 31)
        Me.lblQuantifiedObjectives.TabIndex = 26
        Me.lblQuantifiedObjectives.Text = "Quantified Objectives"
        '
        'tbCriteria
        '
        Me.tbCriteria.AutoScroll = True
        Me.tbCriteria.Controls.Add(Me.gbCriteria)
        Me.tbCriteria.Location = New System.Drawing.Point(4, 22)
        Me.tbCriteria.Name = "tbCriteria"
        Me.tbCriteria.Padding = New System.Windows.Forms.Padding(3)
        Me.tbCriteria.Size = New System.Drawing.Size(321, 578)
        Me.tbCriteria.TabIndex = 2
        Me.tbCriteria.Text = "Criteria"
        Me.tbCriteria.UseVisualStyleBackColor = True
        '
        'gbCriteria
        '
        Me.gbCriteria.BackColor = System.Drawing.Color.Transparent
        Me.gbCriteria.Controls.Add(Me.txtAssumption)
        Me.gbCriteria.Controls.Add(Me.lblAssumption)
        Me.gbCriteria.Controls.Add(Me.txtAcceptanceCriteria)
        Me.gbCriteria.Controls.Add(Me.lblAcceptanceCriteria)
        Me.gbCriteria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbCriteria.Location = New System.Drawing.Point(3, 3)
        Me.gbCriteria.Name = "gbCriteria"
        Me.gbCriteria.Size = New System.Drawing.Size(315, 572)
        Me.gbCriteria.TabIndex = 0
        Me.gbCriteria.TabStop = False
        '
        'txtAssumption
        '
        Me.HelpProvider1.SetHelpString(Me.txtAssumption, "Enter the assumption for completion of the task")
        Me.txtAssumption.Location = New System.Drawing.Point(77, 275)
        Me.txtAssumption.Multiline = True
        Me.txtAssumption.Name = "txtAssumption"
        Me.txtAssumption.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtAssumption, True)
        Me.txtAssumption.Size = New System.Drawing.Size(230, 280)
        Me.txtAssumption.TabIndex = 53
        '
        'lblAssumption
        '
        Me.lblAssumption.BackColor = System.Drawing.Color.Transparent
        Me.lblAssumption.Location = New System.Drawing.Point(6, 273)
        Me.lblAssumption.Name = "lblAssumption"
        Me.lblAssumption.Size = New System.Drawing.Size(65, 18)
        Me.lblAssumption.TabIndex = 52
        Me.lblAssumption.Text = "Assumption"
        '
        'txtAcceptanceCriteria
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtAcceptanceCriteria, "Acceptance Criteria")
        Me.HelpProvider1.SetHelpString(Me.txtAcceptanceCriteria, "Enter the acceptance criteria list of the task")
        Me.txtAcceptanceCriteria.Location = New System.Drawing.Point(77, 19)
        Me.txtAcceptanceCriteria.Multiline = True
        Me.txtAcceptanceCriteria.Name = "txtAcceptanceCriteria"
        Me.txtAcceptanceCriteria.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtAcceptanceCriteria, True)
        Me.txtAcceptanceCriteria.Size = New System.Drawing.Size(230, 250)
        Me.txtAcceptanceCriteria.TabIndex = 51
        '
        'lblAcceptanceCriteria
        '
        Me.lblAcceptanceCriteria.BackColor = System.Drawing.Color.Transparent
        Me.lblAcceptanceCriteria.Location = New System.Drawing.Point(6, 19)
        Me.lblAcceptanceCriteria.Name = "lblAcceptanceCriteria"
        Me.lblAcceptanceCriteria.Size = New System.Drawing.Size(67, 34)
        Me.lblAcceptanceCriteria.TabIndex = 50
        Me.lblAcceptanceCriteria.Text = "Acceptance Criteria"
        '
        'tbDeliverables
        '
        Me.tbDeliverables.AutoScroll = True
        Me.tbDeliverables.Controls.Add(Me.gbDeliverables)
        Me.tbDeliverables.Location = New System.Drawing.Point(4, 22)
        Me.tbDeliverables.Name = "tbDeliverables"
        Me.tbDeliverables.Size = New System.Drawing.Size(321, 578)
        Me.tbDeliverables.TabIndex = 3
        Me.tbDeliverables.Text = "Deliverables"
        Me.tbDeliverables.UseVisualStyleBackColor = True
        '
        'gbDeliverables
        '
        Me.gbDeliverables.BackColor = System.Drawing.Color.Transparent
        Me.gbDeliverables.Controls.Add(Me.txtResourcesAssigned)
        Me.gbDeliverables.Controls.Add(Me.txtDeliverables)
        Me.gbDeliverables.Controls.Add(Me.lblResourcesAssigned)
        Me.gbDeliverables.Controls.Add(Me.lblDeliverables)
        Me.gbDeliverables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDeliverables.Location = New System.Drawing.Point(0, 0)
        Me.gbDeliverables.Name = "gbDeliverables"
        Me.gbDeliverables.Size = New System.Drawing.Size(321, 578)
        Me.gbDeliverables.TabIndex = 0
        Me.gbDeliverables.TabStop = False
        '
        'txtResourcesAssigned
        '
        Me.HelpProvider1.SetHelpString(Me.txtResourcesAssigned, "Enter the assigned resources other than human resources")
        Me.txtResourcesAssigned.Location = New System.Drawing.Point(77, 275)
        Me.txtResourcesAssigned.Multiline = True
        Me.txtResourcesAssigned.Name = "txtResourcesAssigned"
        Me.txtResourcesAssigned.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtResourcesAssigned, True)
        Me.txtResourcesAssigned.Size = New System.Drawing.Size(230, 280)
        Me.txtResourcesAssigned.TabIndex = 32
        '
        'txtDeliverables
        '
        Me.HelpProvider1.SetHelpString(Me.txtDeliverables, "Enter the deliverables upon the task completion")
        Me.txtDeliverables.Location = New System.Drawing.Point(77, 19)
        Me.txtDeliverables.Multiline = True
        Me.txtDeliverables.Name = "txtDeliverables"
        Me.txtDeliverables.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtDeliverables, True)
        Me.txtDeliverables.Size = New System.Drawing.Size(230, 250)
        Me.txtDeliverables.TabIndex = 31
        '
        'lblResourcesAssigned
        '
        Me.lblResourcesAssigned.BackColor = System.Drawing.Color.Transparent
        Me.lblResourcesAssigned.Location = New System.Drawing.Point(6, 275)
        Me.lblResourcesAssigned.Name = "lblResourcesAssigned"
        Me.lblResourcesAssigned.Size = New System.Drawing.Size(64, 33)
        Me.lblResourcesAssigned.TabIndex = 30
        Me.lblResourcesAssigned.Text = "Resources Assigned"
        '
        'lblDeliverables
        '
        Me.lblDeliverables.BackColor = System.Drawing.Color.Transparent
        Me.lblDeliverables.Location = New System.Drawing.Point(6, 19)
        Me.lblDeliverables.Name = "lblDeliverables"
        Me.lblDeliverables.Size = New System.Drawing.Size(67, 21)
        Me.lblDeliverables.TabIndex = 29
        Me.lblDeliverables.Text = "Deliverables"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "ico_arrow0065.jpg")
        Me.ImageList1.Images.SetKeyName(6, "ico_arrow0066.jpg")
        '
        'Timer1
        '
        '
        'PreviewWBS
        '
        Me.PreviewWBS.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PreviewWBS.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PreviewWBS.ClientSize = New System.Drawing.Size(400, 300)
        Me.PreviewWBS.Enabled = True
        Me.PreviewWBS.Icon = CType(resources.GetObject("PreviewWBS.Icon"), System.Drawing.Icon)
        Me.PreviewWBS.Name = "PreviewWBS"
        Me.PreviewWBS.Visible = False
        '
        'tsWBS
        '
        Me.tsWBS.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsWBS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload, Me.tsExpand, Me.ToolStripSeparator1, Me.tsPERT})
        Me.tsWBS.Location = New System.Drawing.Point(0, 0)
        Me.tsWBS.Name = "tsWBS"
        Me.tsWBS.Size = New System.Drawing.Size(888, 31)
        Me.tsWBS.TabIndex = 13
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
        'tsExpand
        '
        Me.tsExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExpand.Image = CType(resources.GetObject("tsExpand.Image"), System.Drawing.Image)
        Me.tsExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExpand.Name = "tsExpand"
        Me.tsExpand.Size = New System.Drawing.Size(28, 28)
        Me.tsExpand.ToolTipText = "Open/Close Rigth Panel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsPERT
        '
        Me.tsPERT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPERT.Image = CType(resources.GetObject("tsPERT.Image"), System.Drawing.Image)
        Me.tsPERT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPERT.Name = "tsPERT"
        Me.tsPERT.Size = New System.Drawing.Size(28, 28)
        Me.tsPERT.Text = "PERT Analysis"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.wbscontrol)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.details)
        Me.SplitContainer1.Size = New System.Drawing.Size(888, 604)
        Me.SplitContainer1.SplitterDistance = 555
        Me.SplitContainer1.TabIndex = 14
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(63, 547)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 67
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'btReset
        '
        Me.btReset.Location = New System.Drawing.Point(186, 547)
        Me.btReset.Name = "btReset"
        Me.btReset.Size = New System.Drawing.Size(75, 23)
        Me.btReset.TabIndex = 68
        Me.btReset.Text = "Reset"
        Me.btReset.UseVisualStyleBackColor = True
        '
        'uctlprojectwbsm
        '
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tsWBS)
        Me.Name = "uctlprojectwbsm"
        Me.Size = New System.Drawing.Size(888, 635)
        Me.details.ResumeLayout(False)
        Me.tbMember.ResumeLayout(False)
        Me.gbWBS.ResumeLayout(False)
        Me.gbWBS.PerformLayout()
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbApprovedBy.ResumeLayout(False)
        Me.gbinterdependency.ResumeLayout(False)
        Me.gbinterdependency.PerformLayout()
        Me.tbObjective.ResumeLayout(False)
        Me.gbObjective.ResumeLayout(False)
        Me.gbObjective.PerformLayout()
        Me.tbCriteria.ResumeLayout(False)
        Me.gbCriteria.ResumeLayout(False)
        Me.gbCriteria.PerformLayout()
        Me.tbDeliverables.ResumeLayout(False)
        Me.gbDeliverables.ResumeLayout(False)
        Me.gbDeliverables.PerformLayout()
        Me.tsWBS.ResumeLayout(False)
        Me.tsWBS.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewDiagram As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCentre As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddChild As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents details As System.Windows.Forms.TabControl
    Friend WithEvents tbMember As System.Windows.Forms.TabPage
    Friend WithEvents gbWBS As System.Windows.Forms.GroupBox
    Friend WithEvents NumDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDateIssued As System.Windows.Forms.Label
    Friend WithEvents lblApprovedDate As System.Windows.Forms.Label
    Friend WithEvents lblAfterTask As System.Windows.Forms.Label
    Friend WithEvents lblDuedate As System.Windows.Forms.Label
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents txtTaskDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblTaskDescription As System.Windows.Forms.Label
    Friend WithEvents lblPersonAssigne As System.Windows.Forms.Label
    Friend WithEvents lblTaskNo As System.Windows.Forms.Label
    Friend WithEvents gbApprovedBy As System.Windows.Forms.GroupBox
    Friend WithEvents gbinterdependency As System.Windows.Forms.GroupBox
    Friend WithEvents txtAfterTask As System.Windows.Forms.TextBox
    Friend WithEvents numCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtApprovedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtIssuedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkApproved As SkinControls.SkinCheckBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVertical As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents wbscontrol As jaltavan.wbs.LithiumControl
    Friend WithEvents txtTaskNo As System.Windows.Forms.TextBox
    Friend WithEvents mnuZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents btUserList As SkinControls.SkinButton
    Friend WithEvents PreviewWBS As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tsWBS As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsExpand As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsPERT As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbObjective As System.Windows.Forms.TabPage
    Friend WithEvents gbObjective As System.Windows.Forms.GroupBox
    Friend WithEvents txtProductDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtQuantifiedObjectives As System.Windows.Forms.TextBox
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents lblQuantifiedObjectives As System.Windows.Forms.Label
    Friend WithEvents tbCriteria As System.Windows.Forms.TabPage
    Friend WithEvents tbDeliverables As System.Windows.Forms.TabPage
    Friend WithEvents gbCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents txtAssumption As System.Windows.Forms.TextBox
    Friend WithEvents lblAssumption As System.Windows.Forms.Label
    Friend WithEvents txtAcceptanceCriteria As System.Windows.Forms.TextBox
    Friend WithEvents lblAcceptanceCriteria As System.Windows.Forms.Label
    Friend WithEvents gbDeliverables As System.Windows.Forms.GroupBox
    Friend WithEvents txtResourcesAssigned As System.Windows.Forms.TextBox
    Friend WithEvents txtDeliverables As System.Windows.Forms.TextBox
    Friend WithEvents lblResourcesAssigned As System.Windows.Forms.Label
    Friend WithEvents lblDeliverables As System.Windows.Forms.Label
    Friend WithEvents lbPerson As System.Windows.Forms.ListBox
    Friend WithEvents lblCostType As System.Windows.Forms.Label
    Friend WithEvents rbFixed As SkinControls.SkinRadioButton
    Friend WithEvents rbWork As SkinControls.SkinRadioButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btReset As SkinControls.SkinButton
    Friend WithEvents btAdd As SkinControls.SkinButton
End Class
