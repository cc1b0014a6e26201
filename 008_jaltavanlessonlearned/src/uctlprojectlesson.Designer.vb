<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlprojectlesson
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlprojectlesson))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.tabSummary = New jaltavanTabControl.jaltavanTabControl
        Me.tbSummary = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ClosureTab = New System.Windows.Forms.TabControl
        Me.tpReason = New System.Windows.Forms.TabPage
        Me.txtReason = New System.Windows.Forms.TextBox
        Me.tpHighlight = New System.Windows.Forms.TabPage
        Me.txtHighlight = New System.Windows.Forms.TextBox
        Me.tpSummary = New System.Windows.Forms.TabPage
        Me.txtSummary = New System.Windows.Forms.TextBox
        Me.tbPerformance = New System.Windows.Forms.TabControl
        Me.tpObjectives = New System.Windows.Forms.TabPage
        Me.txtObjectives = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbPoor_Obj = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFair_Obj = New jaltavan.SkinControls.SkinRadioButton
        Me.rbExcellence_Obj = New jaltavan.SkinControls.SkinRadioButton
        Me.rbVGood_Obj = New jaltavan.SkinControls.SkinRadioButton
        Me.rbGood_Obj = New jaltavan.SkinControls.SkinRadioButton
        Me.tpOutcomes = New System.Windows.Forms.TabPage
        Me.txtOutcomes = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbPoor_OC = New jaltavan.SkinControls.SkinRadioButton
        Me.rbExcellence_OC = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFair_OC = New jaltavan.SkinControls.SkinRadioButton
        Me.rbGood_OC = New jaltavan.SkinControls.SkinRadioButton
        Me.rbVGood_OC = New jaltavan.SkinControls.SkinRadioButton
        Me.tpOutputs = New System.Windows.Forms.TabPage
        Me.txtOutputs = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rbPoor_OP = New jaltavan.SkinControls.SkinRadioButton
        Me.rbVGood_OP = New jaltavan.SkinControls.SkinRadioButton
        Me.rbGood_OP = New jaltavan.SkinControls.SkinRadioButton
        Me.rbExcellence_OP = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFair_OP = New jaltavan.SkinControls.SkinRadioButton
        Me.tpSchedule = New System.Windows.Forms.TabPage
        Me.txtSchedule = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.rbPoor_Sch = New jaltavan.SkinControls.SkinRadioButton
        Me.rbExcellence_Sch = New jaltavan.SkinControls.SkinRadioButton
        Me.rbGood_Sch = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFair_Sch = New jaltavan.SkinControls.SkinRadioButton
        Me.rbVGood_Sch = New jaltavan.SkinControls.SkinRadioButton
        Me.tpBudget = New System.Windows.Forms.TabPage
        Me.txtBudget = New System.Windows.Forms.TextBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.rbPoor_BD = New jaltavan.SkinControls.SkinRadioButton
        Me.rbVGood_BD = New jaltavan.SkinControls.SkinRadioButton
        Me.rbGood_BD = New jaltavan.SkinControls.SkinRadioButton
        Me.rbExcellence_BD = New jaltavan.SkinControls.SkinRadioButton
        Me.rbFair_BD = New jaltavan.SkinControls.SkinRadioButton
        Me.tpOverall = New System.Windows.Forms.TabPage
        Me.txtRecommendations = New System.Windows.Forms.TextBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.chkCloseProject = New jaltavan.SkinControls.SkinCheckBox
        Me.tbLessonLearnt = New System.Windows.Forms.TabPage
        Me.gridLesson = New FlexCell.Grid
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PreviewClosure = New System.Windows.Forms.PrintPreviewDialog
        Me.tsLesson = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.AddColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSummary.SuspendLayout()
        Me.tbSummary.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ClosureTab.SuspendLayout()
        Me.tpReason.SuspendLayout()
        Me.tpHighlight.SuspendLayout()
        Me.tpSummary.SuspendLayout()
        Me.tbPerformance.SuspendLayout()
        Me.tpObjectives.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tpOutcomes.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tpOutputs.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tpSchedule.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tpBudget.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tpOverall.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.tbLessonLearnt.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tsLesson.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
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
        'tabSummary
        '
        Me.tabSummary.Controls.Add(Me.tbSummary)
        Me.tabSummary.Controls.Add(Me.tbLessonLearnt)
        Me.tabSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSummary.Location = New System.Drawing.Point(0, 0)
        Me.tabSummary.myBackColor = System.Drawing.Color.CornflowerBlue
        Me.tabSummary.Name = "tabSummary"
        Me.tabSummary.SelectedIndex = 0
        Me.tabSummary.Size = New System.Drawing.Size(957, 390)
        Me.tabSummary.TabIndex = 13
        Me.tabSummary.Tag = ""
        '
        'tbSummary
        '
        Me.tbSummary.AutoScroll = True
        Me.tbSummary.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tbSummary.Controls.Add(Me.SplitContainer1)
        Me.tbSummary.Controls.Add(Me.Panel6)
        Me.tbSummary.Location = New System.Drawing.Point(4, 25)
        Me.tbSummary.Name = "tbSummary"
        Me.tbSummary.Size = New System.Drawing.Size(949, 361)
        Me.tbSummary.TabIndex = 0
        Me.tbSummary.Text = "Closure Summary"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ClosureTab)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbPerformance)
        Me.SplitContainer1.Size = New System.Drawing.Size(949, 333)
        Me.SplitContainer1.SplitterDistance = 316
        Me.SplitContainer1.TabIndex = 21
        '
        'ClosureTab
        '
        Me.ClosureTab.Controls.Add(Me.tpReason)
        Me.ClosureTab.Controls.Add(Me.tpHighlight)
        Me.ClosureTab.Controls.Add(Me.tpSummary)
        Me.ClosureTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClosureTab.Location = New System.Drawing.Point(0, 0)
        Me.ClosureTab.Multiline = True
        Me.ClosureTab.Name = "ClosureTab"
        Me.ClosureTab.SelectedIndex = 0
        Me.ClosureTab.Size = New System.Drawing.Size(316, 333)
        Me.ClosureTab.TabIndex = 18
        '
        'tpReason
        '
        Me.tpReason.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tpReason.Controls.Add(Me.txtReason)
        Me.tpReason.Location = New System.Drawing.Point(4, 40)
        Me.tpReason.Name = "tpReason"
        Me.tpReason.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReason.Size = New System.Drawing.Size(308, 289)
        Me.tpReason.TabIndex = 0
        Me.tpReason.Text = "Reason for closing "
        Me.tpReason.UseVisualStyleBackColor = True
        '
        'txtReason
        '
        Me.txtReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReason.Location = New System.Drawing.Point(3, 3)
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReason.Size = New System.Drawing.Size(302, 283)
        Me.txtReason.TabIndex = 7
        '
        'tpHighlight
        '
        Me.tpHighlight.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tpHighlight.Controls.Add(Me.txtHighlight)
        Me.tpHighlight.Location = New System.Drawing.Point(4, 40)
        Me.tpHighlight.Name = "tpHighlight"
        Me.tpHighlight.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHighlight.Size = New System.Drawing.Size(308, 289)
        Me.tpHighlight.TabIndex = 1
        Me.tpHighlight.Text = "Highlight and innovations"
        Me.tpHighlight.UseVisualStyleBackColor = True
        '
        'txtHighlight
        '
        Me.txtHighlight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHighlight.Location = New System.Drawing.Point(3, 3)
        Me.txtHighlight.Multiline = True
        Me.txtHighlight.Name = "txtHighlight"
        Me.txtHighlight.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHighlight.Size = New System.Drawing.Size(302, 283)
        Me.txtHighlight.TabIndex = 8
        '
        'tpSummary
        '
        Me.tpSummary.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tpSummary.Controls.Add(Me.txtSummary)
        Me.tpSummary.Location = New System.Drawing.Point(4, 40)
        Me.tpSummary.Name = "tpSummary"
        Me.tpSummary.Size = New System.Drawing.Size(308, 289)
        Me.tpSummary.TabIndex = 2
        Me.tpSummary.Text = "Summary of Recommendations"
        Me.tpSummary.UseVisualStyleBackColor = True
        '
        'txtSummary
        '
        Me.txtSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSummary.Location = New System.Drawing.Point(0, 0)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSummary.Size = New System.Drawing.Size(308, 289)
        Me.txtSummary.TabIndex = 9
        '
        'tbPerformance
        '
        Me.tbPerformance.Controls.Add(Me.tpObjectives)
        Me.tbPerformance.Controls.Add(Me.tpOutcomes)
        Me.tbPerformance.Controls.Add(Me.tpOutputs)
        Me.tbPerformance.Controls.Add(Me.tpSchedule)
        Me.tbPerformance.Controls.Add(Me.tpBudget)
        Me.tbPerformance.Controls.Add(Me.tpOverall)
        Me.tbPerformance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbPerformance.Location = New System.Drawing.Point(0, 0)
        Me.tbPerformance.Multiline = True
        Me.tbPerformance.Name = "tbPerformance"
        Me.tbPerformance.SelectedIndex = 0
        Me.tbPerformance.Size = New System.Drawing.Size(629, 333)
        Me.tbPerformance.TabIndex = 19
        '
        'tpObjectives
        '
        Me.tpObjectives.Controls.Add(Me.txtObjectives)
        Me.tpObjectives.Controls.Add(Me.Panel1)
        Me.tpObjectives.Location = New System.Drawing.Point(4, 22)
        Me.tpObjectives.Name = "tpObjectives"
        Me.tpObjectives.Padding = New System.Windows.Forms.Padding(3)
        Me.tpObjectives.Size = New System.Drawing.Size(621, 307)
        Me.tpObjectives.TabIndex = 0
        Me.tpObjectives.Text = "Against Objectives"
        Me.tpObjectives.UseVisualStyleBackColor = True
        '
        'txtObjectives
        '
        Me.txtObjectives.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtObjectives.Location = New System.Drawing.Point(3, 37)
        Me.txtObjectives.Multiline = True
        Me.txtObjectives.Name = "txtObjectives"
        Me.txtObjectives.Size = New System.Drawing.Size(615, 267)
        Me.txtObjectives.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbPoor_Obj)
        Me.Panel1.Controls.Add(Me.rbFair_Obj)
        Me.Panel1.Controls.Add(Me.rbExcellence_Obj)
        Me.Panel1.Controls.Add(Me.rbVGood_Obj)
        Me.Panel1.Controls.Add(Me.rbGood_Obj)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(615, 34)
        Me.Panel1.TabIndex = 7
        '
        'rbPoor_Obj
        '
        Me.rbPoor_Obj.BackColor = System.Drawing.Color.Transparent
        Me.rbPoor_Obj.Location = New System.Drawing.Point(9, 3)
        Me.rbPoor_Obj.Name = "rbPoor_Obj"
        Me.rbPoor_Obj.Size = New System.Drawing.Size(48, 24)
        Me.rbPoor_Obj.TabIndex = 0
        Me.rbPoor_Obj.Text = "Poor"
        Me.rbPoor_Obj.UseVisualStyleBackColor = False
        '
        'rbFair_Obj
        '
        Me.rbFair_Obj.BackColor = System.Drawing.Color.Transparent
        Me.rbFair_Obj.Location = New System.Drawing.Point(57, 3)
        Me.rbFair_Obj.Name = "rbFair_Obj"
        Me.rbFair_Obj.Size = New System.Drawing.Size(48, 24)
        Me.rbFair_Obj.TabIndex = 1
        Me.rbFair_Obj.Text = "Fair"
        Me.rbFair_Obj.UseVisualStyleBackColor = False
        '
        'rbExcellence_Obj
        '
        Me.rbExcellence_Obj.BackColor = System.Drawing.Color.Transparent
        Me.rbExcellence_Obj.Location = New System.Drawing.Point(241, 3)
        Me.rbExcellence_Obj.Name = "rbExcellence_Obj"
        Me.rbExcellence_Obj.Size = New System.Drawing.Size(80, 24)
        Me.rbExcellence_Obj.TabIndex = 3
        Me.rbExcellence_Obj.Text = "Excellence"
        Me.rbExcellence_Obj.UseVisualStyleBackColor = False
        '
        'rbVGood_Obj
        '
        Me.rbVGood_Obj.BackColor = System.Drawing.Color.Transparent
        Me.rbVGood_Obj.Location = New System.Drawing.Point(161, 3)
        Me.rbVGood_Obj.Name = "rbVGood_Obj"
        Me.rbVGood_Obj.Size = New System.Drawing.Size(80, 24)
        Me.rbVGood_Obj.TabIndex = 5
        Me.rbVGood_Obj.Text = "Very Good"
        Me.rbVGood_Obj.UseVisualStyleBackColor = False
        '
        'rbGood_Obj
        '
        Me.rbGood_Obj.BackColor = System.Drawing.Color.Transparent
        Me.rbGood_Obj.Location = New System.Drawing.Point(105, 3)
        Me.rbGood_Obj.Name = "rbGood_Obj"
        Me.rbGood_Obj.Size = New System.Drawing.Size(56, 24)
        Me.rbGood_Obj.TabIndex = 2
        Me.rbGood_Obj.Text = "Good"
        Me.rbGood_Obj.UseVisualStyleBackColor = False
        '
        'tpOutcomes
        '
        Me.tpOutcomes.Controls.Add(Me.txtOutcomes)
        Me.tpOutcomes.Controls.Add(Me.Panel2)
        Me.tpOutcomes.Location = New System.Drawing.Point(4, 112)
        Me.tpOutcomes.Name = "tpOutcomes"
        Me.tpOutcomes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOutcomes.Size = New System.Drawing.Size(117, 0)
        Me.tpOutcomes.TabIndex = 1
        Me.tpOutcomes.Text = "Against Outcomes"
        Me.tpOutcomes.UseVisualStyleBackColor = True
        '
        'txtOutcomes
        '
        Me.txtOutcomes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutcomes.Location = New System.Drawing.Point(3, 37)
        Me.txtOutcomes.Multiline = True
        Me.txtOutcomes.Name = "txtOutcomes"
        Me.txtOutcomes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutcomes.Size = New System.Drawing.Size(111, 0)
        Me.txtOutcomes.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbPoor_OC)
        Me.Panel2.Controls.Add(Me.rbExcellence_OC)
        Me.Panel2.Controls.Add(Me.rbFair_OC)
        Me.Panel2.Controls.Add(Me.rbGood_OC)
        Me.Panel2.Controls.Add(Me.rbVGood_OC)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(111, 34)
        Me.Panel2.TabIndex = 0
        '
        'rbPoor_OC
        '
        Me.rbPoor_OC.BackColor = System.Drawing.Color.Transparent
        Me.rbPoor_OC.Location = New System.Drawing.Point(6, 3)
        Me.rbPoor_OC.Name = "rbPoor_OC"
        Me.rbPoor_OC.Size = New System.Drawing.Size(48, 24)
        Me.rbPoor_OC.TabIndex = 0
        Me.rbPoor_OC.Text = "Poor"
        Me.rbPoor_OC.UseVisualStyleBackColor = False
        '
        'rbExcellence_OC
        '
        Me.rbExcellence_OC.BackColor = System.Drawing.Color.Transparent
        Me.rbExcellence_OC.Location = New System.Drawing.Point(238, 3)
        Me.rbExcellence_OC.Name = "rbExcellence_OC"
        Me.rbExcellence_OC.Size = New System.Drawing.Size(80, 24)
        Me.rbExcellence_OC.TabIndex = 3
        Me.rbExcellence_OC.Text = "Excellence"
        Me.rbExcellence_OC.UseVisualStyleBackColor = False
        '
        'rbFair_OC
        '
        Me.rbFair_OC.BackColor = System.Drawing.Color.Transparent
        Me.rbFair_OC.Location = New System.Drawing.Point(54, 3)
        Me.rbFair_OC.Name = "rbFair_OC"
        Me.rbFair_OC.Size = New System.Drawing.Size(48, 24)
        Me.rbFair_OC.TabIndex = 1
        Me.rbFair_OC.Text = "Fair"
        Me.rbFair_OC.UseVisualStyleBackColor = False
        '
        'rbGood_OC
        '
        Me.rbGood_OC.BackColor = System.Drawing.Color.Transparent
        Me.rbGood_OC.Location = New System.Drawing.Point(102, 3)
        Me.rbGood_OC.Name = "rbGood_OC"
        Me.rbGood_OC.Size = New System.Drawing.Size(56, 24)
        Me.rbGood_OC.TabIndex = 2
        Me.rbGood_OC.Text = "Good"
        Me.rbGood_OC.UseVisualStyleBackColor = False
        '
        'rbVGood_OC
        '
        Me.rbVGood_OC.BackColor = System.Drawing.Color.Transparent
        Me.rbVGood_OC.Location = New System.Drawing.Point(158, 3)
        Me.rbVGood_OC.Name = "rbVGood_OC"
        Me.rbVGood_OC.Size = New System.Drawing.Size(80, 24)
        Me.rbVGood_OC.TabIndex = 5
        Me.rbVGood_OC.Text = "Very Good"
        Me.rbVGood_OC.UseVisualStyleBackColor = False
        '
        'tpOutputs
        '
        Me.tpOutputs.Controls.Add(Me.txtOutputs)
        Me.tpOutputs.Controls.Add(Me.Panel3)
        Me.tpOutputs.Location = New System.Drawing.Point(4, 112)
        Me.tpOutputs.Name = "tpOutputs"
        Me.tpOutputs.Size = New System.Drawing.Size(117, 0)
        Me.tpOutputs.TabIndex = 2
        Me.tpOutputs.Text = "Against Outputs"
        Me.tpOutputs.UseVisualStyleBackColor = True
        '
        'txtOutputs
        '
        Me.txtOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutputs.Location = New System.Drawing.Point(0, 34)
        Me.txtOutputs.Multiline = True
        Me.txtOutputs.Name = "txtOutputs"
        Me.txtOutputs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutputs.Size = New System.Drawing.Size(117, 0)
        Me.txtOutputs.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbPoor_OP)
        Me.Panel3.Controls.Add(Me.rbVGood_OP)
        Me.Panel3.Controls.Add(Me.rbGood_OP)
        Me.Panel3.Controls.Add(Me.rbExcellence_OP)
        Me.Panel3.Controls.Add(Me.rbFair_OP)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(117, 34)
        Me.Panel3.TabIndex = 0
        '
        'rbPoor_OP
        '
        Me.rbPoor_OP.BackColor = System.Drawing.Color.Transparent
        Me.rbPoor_OP.Location = New System.Drawing.Point(3, 3)
        Me.rbPoor_OP.Name = "rbPoor_OP"
        Me.rbPoor_OP.Size = New System.Drawing.Size(48, 24)
        Me.rbPoor_OP.TabIndex = 0
        Me.rbPoor_OP.Text = "Poor"
        Me.rbPoor_OP.UseVisualStyleBackColor = False
        '
        'rbVGood_OP
        '
        Me.rbVGood_OP.BackColor = System.Drawing.Color.Transparent
        Me.rbVGood_OP.Location = New System.Drawing.Point(155, 3)
        Me.rbVGood_OP.Name = "rbVGood_OP"
        Me.rbVGood_OP.Size = New System.Drawing.Size(80, 24)
        Me.rbVGood_OP.TabIndex = 5
        Me.rbVGood_OP.Text = "Very Good"
        Me.rbVGood_OP.UseVisualStyleBackColor = False
        '
        'rbGood_OP
        '
        Me.rbGood_OP.BackColor = System.Drawing.Color.Transparent
        Me.rbGood_OP.Location = New System.Drawing.Point(99, 3)
        Me.rbGood_OP.Name = "rbGood_OP"
        Me.rbGood_OP.Size = New System.Drawing.Size(56, 24)
        Me.rbGood_OP.TabIndex = 2
        Me.rbGood_OP.Text = "Good"
        Me.rbGood_OP.UseVisualStyleBackColor = False
        '
        'rbExcellence_OP
        '
        Me.rbExcellence_OP.BackColor = System.Drawing.Color.Transparent
        Me.rbExcellence_OP.Location = New System.Drawing.Point(235, 3)
        Me.rbExcellence_OP.Name = "rbExcellence_OP"
        Me.rbExcellence_OP.Size = New System.Drawing.Size(80, 24)
        Me.rbExcellence_OP.TabIndex = 3
        Me.rbExcellence_OP.Text = "Excellence"
        Me.rbExcellence_OP.UseVisualStyleBackColor = False
        '
        'rbFair_OP
        '
        Me.rbFair_OP.BackColor = System.Drawing.Color.Transparent
        Me.rbFair_OP.Location = New System.Drawing.Point(51, 3)
        Me.rbFair_OP.Name = "rbFair_OP"
        Me.rbFair_OP.Size = New System.Drawing.Size(48, 24)
        Me.rbFair_OP.TabIndex = 1
        Me.rbFair_OP.Text = "Fair"
        Me.rbFair_OP.UseVisualStyleBackColor = False
        '
        'tpSchedule
        '
        Me.tpSchedule.Controls.Add(Me.txtSchedule)
        Me.tpSchedule.Controls.Add(Me.Panel4)
        Me.tpSchedule.Location = New System.Drawing.Point(4, 112)
        Me.tpSchedule.Name = "tpSchedule"
        Me.tpSchedule.Size = New System.Drawing.Size(117, 0)
        Me.tpSchedule.TabIndex = 3
        Me.tpSchedule.Text = "Against Schedule"
        Me.tpSchedule.UseVisualStyleBackColor = True
        '
        'txtSchedule
        '
        Me.txtSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSchedule.Location = New System.Drawing.Point(0, 34)
        Me.txtSchedule.Multiline = True
        Me.txtSchedule.Name = "txtSchedule"
        Me.txtSchedule.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSchedule.Size = New System.Drawing.Size(117, 0)
        Me.txtSchedule.TabIndex = 6
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.rbPoor_Sch)
        Me.Panel4.Controls.Add(Me.rbExcellence_Sch)
        Me.Panel4.Controls.Add(Me.rbGood_Sch)
        Me.Panel4.Controls.Add(Me.rbFair_Sch)
        Me.Panel4.Controls.Add(Me.rbVGood_Sch)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(117, 34)
        Me.Panel4.TabIndex = 0
        '
        'rbPoor_Sch
        '
        Me.rbPoor_Sch.BackColor = System.Drawing.Color.Transparent
        Me.rbPoor_Sch.Location = New System.Drawing.Point(3, 3)
        Me.rbPoor_Sch.Name = "rbPoor_Sch"
        Me.rbPoor_Sch.Size = New System.Drawing.Size(48, 24)
        Me.rbPoor_Sch.TabIndex = 0
        Me.rbPoor_Sch.Text = "Poor"
        Me.rbPoor_Sch.UseVisualStyleBackColor = False
        '
        'rbExcellence_Sch
        '
        Me.rbExcellence_Sch.BackColor = System.Drawing.Color.Transparent
        Me.rbExcellence_Sch.Location = New System.Drawing.Point(235, 3)
        Me.rbExcellence_Sch.Name = "rbExcellence_Sch"
        Me.rbExcellence_Sch.Size = New System.Drawing.Size(80, 24)
        Me.rbExcellence_Sch.TabIndex = 3
        Me.rbExcellence_Sch.Text = "Excellence"
        Me.rbExcellence_Sch.UseVisualStyleBackColor = False
        '
        'rbGood_Sch
        '
        Me.rbGood_Sch.BackColor = System.Drawing.Color.Transparent
        Me.rbGood_Sch.Location = New System.Drawing.Point(99, 3)
        Me.rbGood_Sch.Name = "rbGood_Sch"
        Me.rbGood_Sch.Size = New System.Drawing.Size(56, 24)
        Me.rbGood_Sch.TabIndex = 2
        Me.rbGood_Sch.Text = "Good"
        Me.rbGood_Sch.UseVisualStyleBackColor = False
        '
        'rbFair_Sch
        '
        Me.rbFair_Sch.BackColor = System.Drawing.Color.Transparent
        Me.rbFair_Sch.Location = New System.Drawing.Point(51, 3)
        Me.rbFair_Sch.Name = "rbFair_Sch"
        Me.rbFair_Sch.Size = New System.Drawing.Size(48, 24)
        Me.rbFair_Sch.TabIndex = 1
        Me.rbFair_Sch.Text = "Fair"
        Me.rbFair_Sch.UseVisualStyleBackColor = False
        '
        'rbVGood_Sch
        '
        Me.rbVGood_Sch.BackColor = System.Drawing.Color.Transparent
        Me.rbVGood_Sch.Location = New System.Drawing.Point(155, 3)
        Me.rbVGood_Sch.Name = "rbVGood_Sch"
        Me.rbVGood_Sch.Size = New System.Drawing.Size(80, 24)
        Me.rbVGood_Sch.TabIndex = 5
        Me.rbVGood_Sch.Text = "Very Good"
        Me.rbVGood_Sch.UseVisualStyleBackColor = False
        '
        'tpBudget
        '
        Me.tpBudget.Controls.Add(Me.txtBudget)
        Me.tpBudget.Controls.Add(Me.Panel5)
        Me.tpBudget.Location = New System.Drawing.Point(4, 112)
        Me.tpBudget.Name = "tpBudget"
        Me.tpBudget.Size = New System.Drawing.Size(117, 0)
        Me.tpBudget.TabIndex = 4
        Me.tpBudget.Text = "Against Budget"
        Me.tpBudget.UseVisualStyleBackColor = True
        '
        'txtBudget
        '
        Me.txtBudget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBudget.Location = New System.Drawing.Point(0, 34)
        Me.txtBudget.Multiline = True
        Me.txtBudget.Name = "txtBudget"
        Me.txtBudget.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBudget.Size = New System.Drawing.Size(117, 0)
        Me.txtBudget.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.rbPoor_BD)
        Me.Panel5.Controls.Add(Me.rbVGood_BD)
        Me.Panel5.Controls.Add(Me.rbGood_BD)
        Me.Panel5.Controls.Add(Me.rbExcellence_BD)
        Me.Panel5.Controls.Add(Me.rbFair_BD)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(117, 34)
        Me.Panel5.TabIndex = 0
        '
        'rbPoor_BD
        '
        Me.rbPoor_BD.BackColor = System.Drawing.Color.Transparent
        Me.rbPoor_BD.Location = New System.Drawing.Point(3, 3)
        Me.rbPoor_BD.Name = "rbPoor_BD"
        Me.rbPoor_BD.Size = New System.Drawing.Size(48, 24)
        Me.rbPoor_BD.TabIndex = 0
        Me.rbPoor_BD.Text = "Poor"
        Me.rbPoor_BD.UseVisualStyleBackColor = False
        '
        'rbVGood_BD
        '
        Me.rbVGood_BD.BackColor = System.Drawing.Color.Transparent
        Me.rbVGood_BD.Location = New System.Drawing.Point(155, 3)
        Me.rbVGood_BD.Name = "rbVGood_BD"
        Me.rbVGood_BD.Size = New System.Drawing.Size(80, 24)
        Me.rbVGood_BD.TabIndex = 5
        Me.rbVGood_BD.Text = "Very Good"
        Me.rbVGood_BD.UseVisualStyleBackColor = False
        '
        'rbGood_BD
        '
        Me.rbGood_BD.BackColor = System.Drawing.Color.Transparent
        Me.rbGood_BD.Location = New System.Drawing.Point(99, 3)
        Me.rbGood_BD.Name = "rbGood_BD"
        Me.rbGood_BD.Size = New System.Drawing.Size(56, 24)
        Me.rbGood_BD.TabIndex = 2
        Me.rbGood_BD.Text = "Good"
        Me.rbGood_BD.UseVisualStyleBackColor = False
        '
        'rbExcellence_BD
        '
        Me.rbExcellence_BD.BackColor = System.Drawing.Color.Transparent
        Me.rbExcellence_BD.Location = New System.Drawing.Point(235, 3)
        Me.rbExcellence_BD.Name = "rbExcellence_BD"
        Me.rbExcellence_BD.Size = New System.Drawing.Size(80, 24)
        Me.rbExcellence_BD.TabIndex = 3
        Me.rbExcellence_BD.Text = "Excellence"
        Me.rbExcellence_BD.UseVisualStyleBackColor = False
        '
        'rbFair_BD
        '
        Me.rbFair_BD.BackColor = System.Drawing.Color.Transparent
        Me.rbFair_BD.Location = New System.Drawing.Point(51, 3)
        Me.rbFair_BD.Name = "rbFair_BD"
        Me.rbFair_BD.Size = New System.Drawing.Size(48, 24)
        Me.rbFair_BD.TabIndex = 1
        Me.rbFair_BD.Text = "Fair"
        Me.rbFair_BD.UseVisualStyleBackColor = False
        '
        'tpOverall
        '
        Me.tpOverall.Controls.Add(Me.txtRecommendations)
        Me.tpOverall.Location = New System.Drawing.Point(4, 112)
        Me.tpOverall.Name = "tpOverall"
        Me.tpOverall.Size = New System.Drawing.Size(117, 0)
        Me.tpOverall.TabIndex = 5
        Me.tpOverall.Text = "Overall Performance"
        Me.tpOverall.UseVisualStyleBackColor = True
        '
        'txtRecommendations
        '
        Me.txtRecommendations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRecommendations.Location = New System.Drawing.Point(0, 0)
        Me.txtRecommendations.Multiline = True
        Me.txtRecommendations.Name = "txtRecommendations"
        Me.txtRecommendations.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRecommendations.Size = New System.Drawing.Size(117, 0)
        Me.txtRecommendations.TabIndex = 11
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chkCloseProject)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 333)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(949, 28)
        Me.Panel6.TabIndex = 20
        '
        'chkCloseProject
        '
        Me.chkCloseProject.BackColor = System.Drawing.Color.Transparent
        Me.chkCloseProject.Location = New System.Drawing.Point(15, 3)
        Me.chkCloseProject.Name = "chkCloseProject"
        Me.chkCloseProject.Size = New System.Drawing.Size(144, 24)
        Me.chkCloseProject.TabIndex = 6
        Me.chkCloseProject.Tag = "9999"
        Me.chkCloseProject.Text = "Confirm to close project"
        Me.chkCloseProject.UseVisualStyleBackColor = False
        '
        'tbLessonLearnt
        '
        Me.tbLessonLearnt.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbLessonLearnt.Controls.Add(Me.gridLesson)
        Me.tbLessonLearnt.Location = New System.Drawing.Point(4, 25)
        Me.tbLessonLearnt.Name = "tbLessonLearnt"
        Me.tbLessonLearnt.Size = New System.Drawing.Size(949, 361)
        Me.tbLessonLearnt.TabIndex = 1
        Me.tbLessonLearnt.Text = "Lesson Learnt"
        '
        'gridLesson
        '
        Me.gridLesson.BackColor1 = System.Drawing.Color.LightBlue
        Me.gridLesson.BackColorActiveCellSel = System.Drawing.Color.Snow
        Me.gridLesson.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridLesson.CheckedImage = CType(resources.GetObject("gridLesson.CheckedImage"), System.Drawing.Bitmap)
        Me.gridLesson.ContextMenuStrip = Me.ContextMenuStrip1
        Me.gridLesson.DisplayRowNumber = True
        Me.gridLesson.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLesson.GridColor = System.Drawing.SystemColors.WindowText
        Me.gridLesson.LeftCol = 2
        Me.gridLesson.Location = New System.Drawing.Point(0, 0)
        Me.gridLesson.Name = "gridLesson"
        Me.gridLesson.NullText = ""
        Me.gridLesson.Rows = 26
        Me.gridLesson.Size = New System.Drawing.Size(949, 361)
        Me.gridLesson.TabIndex = 11
        Me.gridLesson.UncheckedImage = CType(resources.GetObject("gridLesson.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRowToolStripMenuItem, Me.DeleteRowToolStripMenuItem, Me.AddColumnToolStripMenuItem, Me.DeleteColumnToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 114)
        '
        'AddRowToolStripMenuItem
        '
        Me.AddRowToolStripMenuItem.Name = "AddRowToolStripMenuItem"
        Me.AddRowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AddRowToolStripMenuItem.Text = "Add Row"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'PreviewClosure
        '
        Me.PreviewClosure.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PreviewClosure.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PreviewClosure.ClientSize = New System.Drawing.Size(400, 300)
        Me.PreviewClosure.Enabled = True
        Me.PreviewClosure.Icon = CType(resources.GetObject("PreviewClosure.Icon"), System.Drawing.Icon)
        Me.PreviewClosure.Name = "PreviewClosure"
        Me.PreviewClosure.Visible = False
        '
        'tsLesson
        '
        Me.tsLesson.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsLesson.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload})
        Me.tsLesson.Location = New System.Drawing.Point(0, 0)
        Me.tsLesson.Name = "tsLesson"
        Me.tsLesson.Size = New System.Drawing.Size(957, 31)
        Me.tsLesson.TabIndex = 14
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
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.tabSummary)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 31)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(957, 390)
        Me.Panel7.TabIndex = 15
        '
        'AddColumnToolStripMenuItem
        '
        Me.AddColumnToolStripMenuItem.Name = "AddColumnToolStripMenuItem"
        Me.AddColumnToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AddColumnToolStripMenuItem.Text = "Add Column"
        '
        'DeleteColumnToolStripMenuItem
        '
        Me.DeleteColumnToolStripMenuItem.Name = "DeleteColumnToolStripMenuItem"
        Me.DeleteColumnToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteColumnToolStripMenuItem.Text = "Delete Column"
        '
        'uctlprojectlesson
        '
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.tsLesson)
        Me.Name = "uctlprojectlesson"
        Me.Size = New System.Drawing.Size(957, 421)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSummary.ResumeLayout(False)
        Me.tbSummary.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ClosureTab.ResumeLayout(False)
        Me.tpReason.ResumeLayout(False)
        Me.tpReason.PerformLayout()
        Me.tpHighlight.ResumeLayout(False)
        Me.tpHighlight.PerformLayout()
        Me.tpSummary.ResumeLayout(False)
        Me.tpSummary.PerformLayout()
        Me.tbPerformance.ResumeLayout(False)
        Me.tpObjectives.ResumeLayout(False)
        Me.tpObjectives.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tpOutcomes.ResumeLayout(False)
        Me.tpOutcomes.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.tpOutputs.ResumeLayout(False)
        Me.tpOutputs.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.tpSchedule.ResumeLayout(False)
        Me.tpSchedule.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.tpBudget.ResumeLayout(False)
        Me.tpBudget.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.tpOverall.ResumeLayout(False)
        Me.tpOverall.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.tbLessonLearnt.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tsLesson.ResumeLayout(False)
        Me.tsLesson.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PreviewClosure As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents txtHighlight As System.Windows.Forms.TextBox
    Friend WithEvents txtBudget As System.Windows.Forms.TextBox
    Friend WithEvents txtRecommendations As System.Windows.Forms.TextBox
    Friend WithEvents txtSchedule As System.Windows.Forms.TextBox
    Friend WithEvents txtOutputs As System.Windows.Forms.TextBox
    Friend WithEvents txtOutcomes As System.Windows.Forms.TextBox
    Friend WithEvents tsLesson As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClosureTab As System.Windows.Forms.TabControl
    Friend WithEvents tpReason As System.Windows.Forms.TabPage
    Friend WithEvents tpHighlight As System.Windows.Forms.TabPage
    Friend WithEvents tpSummary As System.Windows.Forms.TabPage
    Friend WithEvents tbPerformance As System.Windows.Forms.TabControl
    Friend WithEvents tpObjectives As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tpOutcomes As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tpOutputs As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tpSchedule As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tpBudget As System.Windows.Forms.TabPage
    Friend WithEvents tpOverall As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents txtObjectives As System.Windows.Forms.TextBox
    Friend WithEvents AddColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents tabSummary As jaltavanTabControl.jaltavanTabControl
    Friend WithEvents tbSummary As System.Windows.Forms.TabPage
    Friend WithEvents chkCloseProject As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents rbPoor_BD As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbGood_BD As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFair_BD As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExcellence_BD As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbVGood_BD As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbPoor_Sch As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbGood_Sch As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFair_Sch As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExcellence_Sch As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbVGood_Sch As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbPoor_OP As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbGood_OP As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFair_OP As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExcellence_OP As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbVGood_OP As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbPoor_OC As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbGood_OC As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFair_OC As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExcellence_OC As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbVGood_OC As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbPoor_Obj As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbGood_Obj As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFair_Obj As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExcellence_Obj As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbVGood_Obj As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents tbLessonLearnt As System.Windows.Forms.TabPage
    Friend WithEvents gridLesson As FlexCell.Grid
End Class
