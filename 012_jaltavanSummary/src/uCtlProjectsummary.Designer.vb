<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtlProjectsummary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uCtlProjectsummary))
        Me.gbMileStone = New System.Windows.Forms.GroupBox
        Me.lvProjectStatus = New System.Windows.Forms.ListView
        Me.chName = New System.Windows.Forms.ColumnHeader
        Me.chStartDate = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gbPerformance2 = New System.Windows.Forms.GroupBox
        Me.txtActualCompletionDate = New System.Windows.Forms.TextBox
        Me.txtActualStartDate = New System.Windows.Forms.TextBox
        Me.txtExpectedCompletionDate = New System.Windows.Forms.TextBox
        Me.txtExpectedStartDate = New System.Windows.Forms.TextBox
        Me.lblActualCost = New System.Windows.Forms.Label
        Me.txtActualCost = New System.Windows.Forms.TextBox
        Me.txtPlannedCost = New System.Windows.Forms.TextBox
        Me.lblPlannedCost = New System.Windows.Forms.Label
        Me.lblRemainingWork = New System.Windows.Forms.Label
        Me.txtRemainingWork = New System.Windows.Forms.TextBox
        Me.lblEstimatedDelay = New System.Windows.Forms.Label
        Me.txtEstimatedDelay = New System.Windows.Forms.TextBox
        Me.tbPerformance = New EConTech.Windows.MACUI.MACTrackBar
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblPercentageCompled = New System.Windows.Forms.Label
        Me.lblActualCompletionDate = New System.Windows.Forms.Label
        Me.lblActualStartDate = New System.Windows.Forms.Label
        Me.lblExpectedCompletionDate = New System.Windows.Forms.Label
        Me.txtPercentageofCompletion = New System.Windows.Forms.TextBox
        Me.lblExpectedStartDate = New System.Windows.Forms.Label
        Me.tsSummary = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.gbEVA = New System.Windows.Forms.GroupBox
        Me.pb7 = New System.Windows.Forms.PictureBox
        Me.pb6 = New System.Windows.Forms.PictureBox
        Me.pb5 = New System.Windows.Forms.PictureBox
        Me.pb4 = New System.Windows.Forms.PictureBox
        Me.pb3 = New System.Windows.Forms.PictureBox
        Me.pb2 = New System.Windows.Forms.PictureBox
        Me.pb1 = New System.Windows.Forms.PictureBox
        Me.txtVAC = New System.Windows.Forms.TextBox
        Me.lblCPI = New System.Windows.Forms.Label
        Me.txtCPI = New System.Windows.Forms.TextBox
        Me.lblVAC = New System.Windows.Forms.Label
        Me.lblSPI = New System.Windows.Forms.Label
        Me.txtSPI = New System.Windows.Forms.TextBox
        Me.txtETC = New System.Windows.Forms.TextBox
        Me.lblCV = New System.Windows.Forms.Label
        Me.lblETC = New System.Windows.Forms.Label
        Me.txtCostVariance = New System.Windows.Forms.TextBox
        Me.lblScheduleVariance = New System.Windows.Forms.Label
        Me.txtEAC = New System.Windows.Forms.TextBox
        Me.txtScheduleVariance = New System.Windows.Forms.TextBox
        Me.lblEAC = New System.Windows.Forms.Label
        Me.PreviewSummary = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.gbMileStone.SuspendLayout()
        Me.gbPerformance2.SuspendLayout()
        Me.tsSummary.SuspendLayout()
        Me.gbEVA.SuspendLayout()
        CType(Me.pb7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMileStone
        '
        Me.gbMileStone.BackColor = System.Drawing.Color.Transparent
        Me.gbMileStone.Controls.Add(Me.lvProjectStatus)
        Me.gbMileStone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMileStone.Location = New System.Drawing.Point(0, 0)
        Me.gbMileStone.Name = "gbMileStone"
        Me.gbMileStone.Size = New System.Drawing.Size(994, 333)
        Me.gbMileStone.TabIndex = 2
        Me.gbMileStone.TabStop = False
        Me.gbMileStone.Text = "Project Status"
        '
        'lvProjectStatus
        '
        Me.lvProjectStatus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chStartDate})
        Me.lvProjectStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvProjectStatus.Location = New System.Drawing.Point(3, 16)
        Me.lvProjectStatus.MultiSelect = False
        Me.lvProjectStatus.Name = "lvProjectStatus"
        Me.lvProjectStatus.Size = New System.Drawing.Size(988, 314)
        Me.lvProjectStatus.TabIndex = 0
        Me.lvProjectStatus.UseCompatibleStateImageBehavior = False
        Me.lvProjectStatus.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = ""
        Me.chName.Width = 300
        '
        'chStartDate
        '
        Me.chStartDate.Text = ""
        Me.chStartDate.Width = 500
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'gbPerformance2
        '
        Me.gbPerformance2.Controls.Add(Me.txtActualCompletionDate)
        Me.gbPerformance2.Controls.Add(Me.txtActualStartDate)
        Me.gbPerformance2.Controls.Add(Me.txtExpectedCompletionDate)
        Me.gbPerformance2.Controls.Add(Me.txtExpectedStartDate)
        Me.gbPerformance2.Controls.Add(Me.lblActualCost)
        Me.gbPerformance2.Controls.Add(Me.txtActualCost)
        Me.gbPerformance2.Controls.Add(Me.txtPlannedCost)
        Me.gbPerformance2.Controls.Add(Me.lblPlannedCost)
        Me.gbPerformance2.Controls.Add(Me.lblRemainingWork)
        Me.gbPerformance2.Controls.Add(Me.txtRemainingWork)
        Me.gbPerformance2.Controls.Add(Me.lblEstimatedDelay)
        Me.gbPerformance2.Controls.Add(Me.txtEstimatedDelay)
        Me.gbPerformance2.Controls.Add(Me.tbPerformance)
        Me.gbPerformance2.Controls.Add(Me.txtStatus)
        Me.gbPerformance2.Controls.Add(Me.lblStatus)
        Me.gbPerformance2.Controls.Add(Me.lblPercentageCompled)
        Me.gbPerformance2.Controls.Add(Me.lblActualCompletionDate)
        Me.gbPerformance2.Controls.Add(Me.lblActualStartDate)
        Me.gbPerformance2.Controls.Add(Me.lblExpectedCompletionDate)
        Me.gbPerformance2.Controls.Add(Me.txtPercentageofCompletion)
        Me.gbPerformance2.Controls.Add(Me.lblExpectedStartDate)
        Me.gbPerformance2.Location = New System.Drawing.Point(0, 0)
        Me.gbPerformance2.Name = "gbPerformance2"
        Me.gbPerformance2.Size = New System.Drawing.Size(636, 360)
        Me.gbPerformance2.TabIndex = 7
        Me.gbPerformance2.TabStop = False
        Me.gbPerformance2.Text = "Performance"
        '
        'txtActualCompletionDate
        '
        Me.txtActualCompletionDate.Location = New System.Drawing.Point(445, 229)
        Me.txtActualCompletionDate.Name = "txtActualCompletionDate"
        Me.txtActualCompletionDate.Size = New System.Drawing.Size(127, 20)
        Me.txtActualCompletionDate.TabIndex = 41
        '
        'txtActualStartDate
        '
        Me.txtActualStartDate.Location = New System.Drawing.Point(445, 183)
        Me.txtActualStartDate.Name = "txtActualStartDate"
        Me.txtActualStartDate.Size = New System.Drawing.Size(127, 20)
        Me.txtActualStartDate.TabIndex = 40
        '
        'txtExpectedCompletionDate
        '
        Me.txtExpectedCompletionDate.Location = New System.Drawing.Point(165, 229)
        Me.txtExpectedCompletionDate.Name = "txtExpectedCompletionDate"
        Me.txtExpectedCompletionDate.Size = New System.Drawing.Size(119, 20)
        Me.txtExpectedCompletionDate.TabIndex = 39
        '
        'txtExpectedStartDate
        '
        Me.txtExpectedStartDate.Location = New System.Drawing.Point(165, 183)
        Me.txtExpectedStartDate.Name = "txtExpectedStartDate"
        Me.txtExpectedStartDate.Size = New System.Drawing.Size(119, 20)
        Me.txtExpectedStartDate.TabIndex = 38
        '
        'lblActualCost
        '
        Me.lblActualCost.AutoSize = True
        Me.lblActualCost.Location = New System.Drawing.Point(354, 318)
        Me.lblActualCost.Name = "lblActualCost"
        Me.lblActualCost.Size = New System.Drawing.Size(64, 13)
        Me.lblActualCost.TabIndex = 37
        Me.lblActualCost.Text = "Actual Cost:"
        '
        'txtActualCost
        '
        Me.txtActualCost.Enabled = False
        Me.txtActualCost.Location = New System.Drawing.Point(445, 316)
        Me.txtActualCost.Name = "txtActualCost"
        Me.txtActualCost.ReadOnly = True
        Me.txtActualCost.Size = New System.Drawing.Size(119, 20)
        Me.txtActualCost.TabIndex = 36
        '
        'txtPlannedCost
        '
        Me.txtPlannedCost.Enabled = False
        Me.txtPlannedCost.Location = New System.Drawing.Point(165, 313)
        Me.txtPlannedCost.Name = "txtPlannedCost"
        Me.txtPlannedCost.ReadOnly = True
        Me.txtPlannedCost.Size = New System.Drawing.Size(119, 20)
        Me.txtPlannedCost.TabIndex = 35
        '
        'lblPlannedCost
        '
        Me.lblPlannedCost.AutoSize = True
        Me.lblPlannedCost.Location = New System.Drawing.Point(59, 313)
        Me.lblPlannedCost.Name = "lblPlannedCost"
        Me.lblPlannedCost.Size = New System.Drawing.Size(73, 13)
        Me.lblPlannedCost.TabIndex = 34
        Me.lblPlannedCost.Text = "Planned Cost:"
        '
        'lblRemainingWork
        '
        Me.lblRemainingWork.BackColor = System.Drawing.Color.Transparent
        Me.lblRemainingWork.Location = New System.Drawing.Point(329, 276)
        Me.lblRemainingWork.Name = "lblRemainingWork"
        Me.lblRemainingWork.Size = New System.Drawing.Size(95, 16)
        Me.lblRemainingWork.TabIndex = 32
        Me.lblRemainingWork.Text = "Remaining Work:"
        Me.lblRemainingWork.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRemainingWork
        '
        Me.txtRemainingWork.Enabled = False
        Me.txtRemainingWork.Location = New System.Drawing.Point(445, 276)
        Me.txtRemainingWork.Name = "txtRemainingWork"
        Me.txtRemainingWork.ReadOnly = True
        Me.txtRemainingWork.Size = New System.Drawing.Size(127, 20)
        Me.txtRemainingWork.TabIndex = 33
        '
        'lblEstimatedDelay
        '
        Me.lblEstimatedDelay.BackColor = System.Drawing.Color.Transparent
        Me.lblEstimatedDelay.Location = New System.Drawing.Point(46, 274)
        Me.lblEstimatedDelay.Name = "lblEstimatedDelay"
        Me.lblEstimatedDelay.Size = New System.Drawing.Size(112, 16)
        Me.lblEstimatedDelay.TabIndex = 30
        Me.lblEstimatedDelay.Text = "Estimated Delay :"
        '
        'txtEstimatedDelay
        '
        Me.txtEstimatedDelay.Enabled = False
        Me.txtEstimatedDelay.Location = New System.Drawing.Point(165, 276)
        Me.txtEstimatedDelay.Name = "txtEstimatedDelay"
        Me.txtEstimatedDelay.ReadOnly = True
        Me.txtEstimatedDelay.Size = New System.Drawing.Size(119, 20)
        Me.txtEstimatedDelay.TabIndex = 31
        '
        'tbPerformance
        '
        Me.tbPerformance.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tbPerformance.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.tbPerformance.BorderStyle = EConTech.Windows.MACUI.MACBorderStyle.RoundCorner
        Me.tbPerformance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbPerformance.ForeColor = System.Drawing.Color.Black
        Me.tbPerformance.IndentHeight = 6
        Me.tbPerformance.Location = New System.Drawing.Point(13, 20)
        Me.tbPerformance.Maximum = 100
        Me.tbPerformance.Minimum = 0
        Me.tbPerformance.Name = "tbPerformance"
        Me.tbPerformance.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tbPerformance.Size = New System.Drawing.Size(559, 95)
        Me.tbPerformance.TabIndex = 17
        Me.tbPerformance.TextTickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.tbPerformance.TickColor = System.Drawing.Color.White
        Me.tbPerformance.TickFrequency = 10
        Me.tbPerformance.TickHeight = 50
        Me.tbPerformance.TickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.tbPerformance.TrackerColor = System.Drawing.Color.LightGreen
        Me.tbPerformance.TrackerSize = New System.Drawing.Size(18, 18)
        Me.tbPerformance.TrackLineColor = System.Drawing.Color.Silver
        Me.tbPerformance.TrackLineHeight = 5
        Me.tbPerformance.Value = 0
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(445, 137)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(127, 20)
        Me.txtStatus.TabIndex = 28
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(378, 137)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblStatus.TabIndex = 27
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPercentageCompled
        '
        Me.lblPercentageCompled.BackColor = System.Drawing.Color.Transparent
        Me.lblPercentageCompled.Location = New System.Drawing.Point(1, 137)
        Me.lblPercentageCompled.Name = "lblPercentageCompled"
        Me.lblPercentageCompled.Size = New System.Drawing.Size(158, 16)
        Me.lblPercentageCompled.TabIndex = 22
        Me.lblPercentageCompled.Text = "Percentage of Completion:"
        '
        'lblActualCompletionDate
        '
        Me.lblActualCompletionDate.BackColor = System.Drawing.Color.Transparent
        Me.lblActualCompletionDate.Location = New System.Drawing.Point(303, 232)
        Me.lblActualCompletionDate.Name = "lblActualCompletionDate"
        Me.lblActualCompletionDate.Size = New System.Drawing.Size(136, 23)
        Me.lblActualCompletionDate.TabIndex = 24
        Me.lblActualCompletionDate.Text = "Actual Completion Date:"
        '
        'lblActualStartDate
        '
        Me.lblActualStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblActualStartDate.Location = New System.Drawing.Point(328, 183)
        Me.lblActualStartDate.Name = "lblActualStartDate"
        Me.lblActualStartDate.Size = New System.Drawing.Size(96, 23)
        Me.lblActualStartDate.TabIndex = 21
        Me.lblActualStartDate.Text = "Actual Start Date:"
        '
        'lblExpectedCompletionDate
        '
        Me.lblExpectedCompletionDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectedCompletionDate.Location = New System.Drawing.Point(-1, 232)
        Me.lblExpectedCompletionDate.Name = "lblExpectedCompletionDate"
        Me.lblExpectedCompletionDate.Size = New System.Drawing.Size(159, 23)
        Me.lblExpectedCompletionDate.TabIndex = 19
        Me.lblExpectedCompletionDate.Text = "Expected Completion Date:"
        '
        'txtPercentageofCompletion
        '
        Me.txtPercentageofCompletion.Location = New System.Drawing.Point(165, 137)
        Me.txtPercentageofCompletion.Name = "txtPercentageofCompletion"
        Me.txtPercentageofCompletion.ReadOnly = True
        Me.txtPercentageofCompletion.Size = New System.Drawing.Size(120, 20)
        Me.txtPercentageofCompletion.TabIndex = 25
        '
        'lblExpectedStartDate
        '
        Me.lblExpectedStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectedStartDate.Location = New System.Drawing.Point(25, 183)
        Me.lblExpectedStartDate.Name = "lblExpectedStartDate"
        Me.lblExpectedStartDate.Size = New System.Drawing.Size(134, 23)
        Me.lblExpectedStartDate.TabIndex = 29
        Me.lblExpectedStartDate.Text = "Expected Start Date:"
        '
        'tsSummary
        '
        Me.tsSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsSummary.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsSummary.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview})
        Me.tsSummary.Location = New System.Drawing.Point(0, 0)
        Me.tsSummary.Name = "tsSummary"
        Me.tsSummary.Size = New System.Drawing.Size(994, 30)
        Me.tsSummary.TabIndex = 6
        '
        'tsPreview
        '
        Me.tsPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPreview.Image = CType(resources.GetObject("tsPreview.Image"), System.Drawing.Image)
        Me.tsPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(28, 27)
        Me.tsPreview.ToolTipText = "Preview/Print"
        '
        'gbEVA
        '
        Me.gbEVA.Controls.Add(Me.pb7)
        Me.gbEVA.Controls.Add(Me.pb6)
        Me.gbEVA.Controls.Add(Me.pb5)
        Me.gbEVA.Controls.Add(Me.pb4)
        Me.gbEVA.Controls.Add(Me.pb3)
        Me.gbEVA.Controls.Add(Me.pb2)
        Me.gbEVA.Controls.Add(Me.pb1)
        Me.gbEVA.Controls.Add(Me.txtVAC)
        Me.gbEVA.Controls.Add(Me.lblCPI)
        Me.gbEVA.Controls.Add(Me.txtCPI)
        Me.gbEVA.Controls.Add(Me.lblVAC)
        Me.gbEVA.Controls.Add(Me.lblSPI)
        Me.gbEVA.Controls.Add(Me.txtSPI)
        Me.gbEVA.Controls.Add(Me.txtETC)
        Me.gbEVA.Controls.Add(Me.lblCV)
        Me.gbEVA.Controls.Add(Me.lblETC)
        Me.gbEVA.Controls.Add(Me.txtCostVariance)
        Me.gbEVA.Controls.Add(Me.lblScheduleVariance)
        Me.gbEVA.Controls.Add(Me.txtEAC)
        Me.gbEVA.Controls.Add(Me.txtScheduleVariance)
        Me.gbEVA.Controls.Add(Me.lblEAC)
        Me.gbEVA.Dock = System.Windows.Forms.DockStyle.Right
        Me.gbEVA.Location = New System.Drawing.Point(642, 0)
        Me.gbEVA.Name = "gbEVA"
        Me.gbEVA.Size = New System.Drawing.Size(352, 335)
        Me.gbEVA.TabIndex = 5
        Me.gbEVA.TabStop = False
        Me.gbEVA.Text = "Earned Value Analysis"
        '
        'pb7
        '
        Me.pb7.ErrorImage = Nothing
        Me.pb7.InitialImage = CType(resources.GetObject("pb7.InitialImage"), System.Drawing.Image)
        Me.pb7.Location = New System.Drawing.Point(312, 270)
        Me.pb7.Name = "pb7"
        Me.pb7.Size = New System.Drawing.Size(32, 25)
        Me.pb7.TabIndex = 26
        Me.pb7.TabStop = False
        '
        'pb6
        '
        Me.pb6.ErrorImage = Nothing
        Me.pb6.InitialImage = CType(resources.GetObject("pb6.InitialImage"), System.Drawing.Image)
        Me.pb6.Location = New System.Drawing.Point(312, 232)
        Me.pb6.Name = "pb6"
        Me.pb6.Size = New System.Drawing.Size(32, 29)
        Me.pb6.TabIndex = 25
        Me.pb6.TabStop = False
        '
        'pb5
        '
        Me.pb5.ErrorImage = Nothing
        Me.pb5.InitialImage = CType(resources.GetObject("pb5.InitialImage"), System.Drawing.Image)
        Me.pb5.Location = New System.Drawing.Point(312, 190)
        Me.pb5.Name = "pb5"
        Me.pb5.Size = New System.Drawing.Size(32, 30)
        Me.pb5.TabIndex = 24
        Me.pb5.TabStop = False
        '
        'pb4
        '
        Me.pb4.ErrorImage = Nothing
        Me.pb4.InitialImage = CType(resources.GetObject("pb4.InitialImage"), System.Drawing.Image)
        Me.pb4.Location = New System.Drawing.Point(312, 149)
        Me.pb4.Name = "pb4"
        Me.pb4.Size = New System.Drawing.Size(32, 31)
        Me.pb4.TabIndex = 23
        Me.pb4.TabStop = False
        '
        'pb3
        '
        Me.pb3.ErrorImage = Nothing
        Me.pb3.InitialImage = CType(resources.GetObject("pb3.InitialImage"), System.Drawing.Image)
        Me.pb3.Location = New System.Drawing.Point(312, 110)
        Me.pb3.Name = "pb3"
        Me.pb3.Size = New System.Drawing.Size(32, 27)
        Me.pb3.TabIndex = 22
        Me.pb3.TabStop = False
        '
        'pb2
        '
        Me.pb2.ErrorImage = Nothing
        Me.pb2.InitialImage = CType(resources.GetObject("pb2.InitialImage"), System.Drawing.Image)
        Me.pb2.Location = New System.Drawing.Point(312, 72)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(32, 26)
        Me.pb2.TabIndex = 21
        Me.pb2.TabStop = False
        '
        'pb1
        '
        Me.pb1.ErrorImage = Nothing
        Me.pb1.InitialImage = CType(resources.GetObject("pb1.InitialImage"), System.Drawing.Image)
        Me.pb1.Location = New System.Drawing.Point(312, 32)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(32, 30)
        Me.pb1.TabIndex = 20
        Me.pb1.TabStop = False
        '
        'txtVAC
        '
        Me.txtVAC.Location = New System.Drawing.Point(192, 270)
        Me.txtVAC.Name = "txtVAC"
        Me.txtVAC.ReadOnly = True
        Me.txtVAC.Size = New System.Drawing.Size(104, 20)
        Me.txtVAC.TabIndex = 19
        '
        'lblCPI
        '
        Me.lblCPI.Location = New System.Drawing.Point(37, 32)
        Me.lblCPI.Name = "lblCPI"
        Me.lblCPI.Size = New System.Drawing.Size(149, 23)
        Me.lblCPI.TabIndex = 0
        Me.lblCPI.Text = "    Cost Performance Index:"
        Me.lblCPI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCPI
        '
        Me.txtCPI.Location = New System.Drawing.Point(192, 32)
        Me.txtCPI.Name = "txtCPI"
        Me.txtCPI.ReadOnly = True
        Me.txtCPI.Size = New System.Drawing.Size(104, 20)
        Me.txtCPI.TabIndex = 1
        '
        'lblVAC
        '
        Me.lblVAC.Location = New System.Drawing.Point(52, 268)
        Me.lblVAC.Name = "lblVAC"
        Me.lblVAC.Size = New System.Drawing.Size(140, 23)
        Me.lblVAC.TabIndex = 18
        Me.lblVAC.Text = "Variance At Completion:"
        Me.lblVAC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSPI
        '
        Me.lblSPI.Location = New System.Drawing.Point(25, 69)
        Me.lblSPI.Name = "lblSPI"
        Me.lblSPI.Size = New System.Drawing.Size(161, 23)
        Me.lblSPI.TabIndex = 2
        Me.lblSPI.Text = "Schedule Performance Index:"
        Me.lblSPI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSPI
        '
        Me.txtSPI.Location = New System.Drawing.Point(192, 70)
        Me.txtSPI.Name = "txtSPI"
        Me.txtSPI.ReadOnly = True
        Me.txtSPI.Size = New System.Drawing.Size(104, 20)
        Me.txtSPI.TabIndex = 3
        '
        'txtETC
        '
        Me.txtETC.Location = New System.Drawing.Point(192, 232)
        Me.txtETC.Name = "txtETC"
        Me.txtETC.ReadOnly = True
        Me.txtETC.Size = New System.Drawing.Size(104, 20)
        Me.txtETC.TabIndex = 17
        '
        'lblCV
        '
        Me.lblCV.Location = New System.Drawing.Point(98, 106)
        Me.lblCV.Name = "lblCV"
        Me.lblCV.Size = New System.Drawing.Size(88, 27)
        Me.lblCV.TabIndex = 10
        Me.lblCV.Text = "Cost Variance:"
        Me.lblCV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblETC
        '
        Me.lblETC.Location = New System.Drawing.Point(65, 229)
        Me.lblETC.Name = "lblETC"
        Me.lblETC.Size = New System.Drawing.Size(121, 23)
        Me.lblETC.TabIndex = 16
        Me.lblETC.Text = "Estimate To Complete:"
        Me.lblETC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCostVariance
        '
        Me.txtCostVariance.Location = New System.Drawing.Point(192, 110)
        Me.txtCostVariance.Name = "txtCostVariance"
        Me.txtCostVariance.ReadOnly = True
        Me.txtCostVariance.Size = New System.Drawing.Size(104, 20)
        Me.txtCostVariance.TabIndex = 11
        '
        'lblScheduleVariance
        '
        Me.lblScheduleVariance.Location = New System.Drawing.Point(74, 149)
        Me.lblScheduleVariance.Name = "lblScheduleVariance"
        Me.lblScheduleVariance.Size = New System.Drawing.Size(112, 23)
        Me.lblScheduleVariance.TabIndex = 12
        Me.lblScheduleVariance.Text = "Schedule Variance:"
        Me.lblScheduleVariance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEAC
        '
        Me.txtEAC.Location = New System.Drawing.Point(192, 190)
        Me.txtEAC.Name = "txtEAC"
        Me.txtEAC.ReadOnly = True
        Me.txtEAC.Size = New System.Drawing.Size(104, 20)
        Me.txtEAC.TabIndex = 15
        '
        'txtScheduleVariance
        '
        Me.txtScheduleVariance.Location = New System.Drawing.Point(192, 149)
        Me.txtScheduleVariance.Name = "txtScheduleVariance"
        Me.txtScheduleVariance.ReadOnly = True
        Me.txtScheduleVariance.Size = New System.Drawing.Size(104, 20)
        Me.txtScheduleVariance.TabIndex = 13
        '
        'lblEAC
        '
        Me.lblEAC.Location = New System.Drawing.Point(55, 187)
        Me.lblEAC.Name = "lblEAC"
        Me.lblEAC.Size = New System.Drawing.Size(137, 23)
        Me.lblEAC.TabIndex = 14
        Me.lblEAC.Text = "Estimate At Completion:"
        Me.lblEAC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PreviewSummary
        '
        Me.PreviewSummary.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PreviewSummary.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PreviewSummary.ClientSize = New System.Drawing.Size(400, 300)
        Me.PreviewSummary.Enabled = True
        Me.PreviewSummary.Icon = CType(resources.GetObject("PreviewSummary.Icon"), System.Drawing.Icon)
        Me.PreviewSummary.Name = "PreviewSummary"
        Me.PreviewSummary.Visible = False
        '
        'PrintDocument1
        '
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.gbEVA)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gbMileStone)
        Me.SplitContainer1.Size = New System.Drawing.Size(994, 672)
        Me.SplitContainer1.SplitterDistance = 335
        Me.SplitContainer1.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.gbPerformance2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(642, 335)
        Me.Panel3.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tsSummary)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(994, 30)
        Me.Panel1.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SplitContainer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(994, 672)
        Me.Panel2.TabIndex = 10
        '
        'uCtlProjectsummary
        '
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "uCtlProjectsummary"
        Me.Size = New System.Drawing.Size(994, 702)
        Me.gbMileStone.ResumeLayout(False)
        Me.gbPerformance2.ResumeLayout(False)
        Me.gbPerformance2.PerformLayout()
        Me.tsSummary.ResumeLayout(False)
        Me.tsSummary.PerformLayout()
        Me.gbEVA.ResumeLayout(False)
        Me.gbEVA.PerformLayout()
        CType(Me.pb7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbMileStone As System.Windows.Forms.GroupBox
    Friend WithEvents chStartDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvProjectStatus As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PreviewSummary As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents gbEVA As System.Windows.Forms.GroupBox
    Friend WithEvents pb7 As System.Windows.Forms.PictureBox
    Friend WithEvents pb6 As System.Windows.Forms.PictureBox
    Friend WithEvents pb5 As System.Windows.Forms.PictureBox
    Friend WithEvents pb4 As System.Windows.Forms.PictureBox
    Friend WithEvents pb3 As System.Windows.Forms.PictureBox
    Friend WithEvents pb2 As System.Windows.Forms.PictureBox
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtVAC As System.Windows.Forms.TextBox
    Friend WithEvents lblCPI As System.Windows.Forms.Label
    Friend WithEvents txtCPI As System.Windows.Forms.TextBox
    Friend WithEvents lblVAC As System.Windows.Forms.Label
    Friend WithEvents lblSPI As System.Windows.Forms.Label
    Friend WithEvents txtSPI As System.Windows.Forms.TextBox
    Friend WithEvents txtETC As System.Windows.Forms.TextBox
    Friend WithEvents lblCV As System.Windows.Forms.Label
    Friend WithEvents lblETC As System.Windows.Forms.Label
    Friend WithEvents txtCostVariance As System.Windows.Forms.TextBox
    Friend WithEvents lblScheduleVariance As System.Windows.Forms.Label
    Friend WithEvents txtEAC As System.Windows.Forms.TextBox
    Friend WithEvents txtScheduleVariance As System.Windows.Forms.TextBox
    Friend WithEvents lblEAC As System.Windows.Forms.Label
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents tsSummary As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbPerformance2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRemainingWork As System.Windows.Forms.Label
    Friend WithEvents txtRemainingWork As System.Windows.Forms.TextBox
    Friend WithEvents lblEstimatedDelay As System.Windows.Forms.Label
    Friend WithEvents txtEstimatedDelay As System.Windows.Forms.TextBox
    Friend WithEvents tbPerformance As EConTech.Windows.MACUI.MACTrackBar
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblPercentageCompled As System.Windows.Forms.Label
    Friend WithEvents lblActualCompletionDate As System.Windows.Forms.Label
    Friend WithEvents lblActualStartDate As System.Windows.Forms.Label
    Friend WithEvents lblExpectedCompletionDate As System.Windows.Forms.Label
    Friend WithEvents txtPercentageofCompletion As System.Windows.Forms.TextBox
    Friend WithEvents lblExpectedStartDate As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtPlannedCost As System.Windows.Forms.TextBox
    Friend WithEvents lblPlannedCost As System.Windows.Forms.Label
    Friend WithEvents lblActualCost As System.Windows.Forms.Label
    Friend WithEvents txtActualCost As System.Windows.Forms.TextBox
    Friend WithEvents txtActualStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txtExpectedCompletionDate As System.Windows.Forms.TextBox
    Friend WithEvents txtExpectedStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txtActualCompletionDate As System.Windows.Forms.TextBox

End Class
