Partial Class uctlprojectcost
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlprojectcost))
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.gbTrackingCosts = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtProjectBudgetPercentage = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtProjectVariance = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.gridCost = New FlexCell.Grid()
        Me.lblMonthlyBudget = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblVarianceAmount = New System.Windows.Forms.Label()
        Me.lblMonthlyVariance = New System.Windows.Forms.Label()
        Me.JaltavanTabControl1 = New jaltavanTabControl.jaltavanTabControl()
        Me.tbTrackingCosts = New System.Windows.Forms.TabPage()
        Me.tbRunningCosts = New System.Windows.Forms.TabPage()
        Me.gridRunningCost = New FlexCell.Grid()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbAssetCost = New System.Windows.Forms.TabPage()
        Me.gridAssetCost = New FlexCell.Grid()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.tsCost = New System.Windows.Forms.ToolStrip()
        Me.tsPreview = New System.Windows.Forms.ToolStripButton()
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton()
        Me.tsDownload = New System.Windows.Forms.ToolStripButton()
        Me.gbTrackingCosts.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.JaltavanTabControl1.SuspendLayout()
        Me.tbTrackingCosts.SuspendLayout()
        Me.tbRunningCosts.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tbAssetCost.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.tsCost.SuspendLayout()
        Me.SuspendLayout()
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
        'gbTrackingCosts
        '
        Me.gbTrackingCosts.BackColor = System.Drawing.Color.Transparent
        Me.gbTrackingCosts.Controls.Add(Me.GroupBox2)
        Me.gbTrackingCosts.Controls.Add(Me.GroupBox3)
        Me.gbTrackingCosts.Location = New System.Drawing.Point(0, 0)
        Me.gbTrackingCosts.Name = "gbTrackingCosts"
        Me.gbTrackingCosts.Size = New System.Drawing.Size(952, 672)
        Me.gbTrackingCosts.TabIndex = 1
        Me.gbTrackingCosts.TabStop = False
        Me.gbTrackingCosts.Tag = ""
        Me.gbTrackingCosts.Text = "Tracking Costs and Cost Variances"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtProjectBudgetPercentage)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtProjectVariance)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 536)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(928, 128)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "9999"
        Me.GroupBox2.Text = "Project Variance"
        '
        'txtProjectBudgetPercentage
        '
        Me.txtProjectBudgetPercentage.Location = New System.Drawing.Point(176, 80)
        Me.txtProjectBudgetPercentage.Name = "txtProjectBudgetPercentage"
        Me.txtProjectBudgetPercentage.ReadOnly = True
        Me.txtProjectBudgetPercentage.Size = New System.Drawing.Size(120, 20)
        Me.txtProjectBudgetPercentage.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Project Budget"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "______________   X  100   =  "
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Variance Amount"
        '
        'txtProjectVariance
        '
        Me.txtProjectVariance.Location = New System.Drawing.Point(360, 24)
        Me.txtProjectVariance.Name = "txtProjectVariance"
        Me.txtProjectVariance.ReadOnly = True
        Me.txtProjectVariance.Size = New System.Drawing.Size(136, 20)
        Me.txtProjectVariance.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(344, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Project Budgeted Expenses - Actual Expenses = Variance Amount"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.gridCost)
        Me.GroupBox3.Controls.Add(Me.lblMonthlyBudget)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblVarianceAmount)
        Me.GroupBox3.Controls.Add(Me.lblMonthlyVariance)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(936, 512)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "9999"
        Me.GroupBox3.Text = "Monthly Variance"
        '
        'gridCost
        '
        Me.gridCost.CheckedImage = CType(resources.GetObject("gridCost.CheckedImage"), System.Drawing.Bitmap)
        Me.gridCost.Location = New System.Drawing.Point(8, 72)
        Me.gridCost.Name = "gridCost"
        Me.gridCost.Size = New System.Drawing.Size(920, 432)
        Me.gridCost.TabIndex = 5
        Me.gridCost.UncheckedImage = CType(resources.GetObject("gridCost.UncheckedImage"), System.Drawing.Bitmap)
        '
        'lblMonthlyBudget
        '
        Me.lblMonthlyBudget.Location = New System.Drawing.Point(400, 52)
        Me.lblMonthlyBudget.Name = "lblMonthlyBudget"
        Me.lblMonthlyBudget.Size = New System.Drawing.Size(88, 21)
        Me.lblMonthlyBudget.TabIndex = 4
        Me.lblMonthlyBudget.Text = "Monthly Budget"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(400, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(264, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "______________   X  100   =   Variance Percentage"
        '
        'lblVarianceAmount
        '
        Me.lblVarianceAmount.Location = New System.Drawing.Point(400, 16)
        Me.lblVarianceAmount.Name = "lblVarianceAmount"
        Me.lblVarianceAmount.Size = New System.Drawing.Size(104, 16)
        Me.lblVarianceAmount.TabIndex = 2
        Me.lblVarianceAmount.Text = "Variance Amount"
        '
        'lblMonthlyVariance
        '
        Me.lblMonthlyVariance.Location = New System.Drawing.Point(16, 24)
        Me.lblMonthlyVariance.Name = "lblMonthlyVariance"
        Me.lblMonthlyVariance.Size = New System.Drawing.Size(344, 16)
        Me.lblMonthlyVariance.TabIndex = 0
        Me.lblMonthlyVariance.Text = "Monthly Budgeted Expenses - Actual Expenses = Variance Amount"
        '
        'JaltavanTabControl1
        '
        Me.JaltavanTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.JaltavanTabControl1.Controls.Add(Me.tbTrackingCosts)
        Me.JaltavanTabControl1.Controls.Add(Me.tbRunningCosts)
        Me.JaltavanTabControl1.Controls.Add(Me.tbAssetCost)
        Me.JaltavanTabControl1.ImageList = Me.imageList1
        Me.JaltavanTabControl1.Location = New System.Drawing.Point(0, 31)
        Me.JaltavanTabControl1.myBackColor = System.Drawing.Color.AliceBlue
        Me.JaltavanTabControl1.Name = "JaltavanTabControl1"
        Me.JaltavanTabControl1.SelectedIndex = 0
        Me.JaltavanTabControl1.Size = New System.Drawing.Size(960, 713)
        Me.JaltavanTabControl1.TabIndex = 2
        '
        'tbTrackingCosts
        '
        Me.tbTrackingCosts.AutoScroll = True
        Me.tbTrackingCosts.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbTrackingCosts.Controls.Add(Me.gbTrackingCosts)
        Me.tbTrackingCosts.ImageIndex = 2
        Me.tbTrackingCosts.Location = New System.Drawing.Point(4, 25)
        Me.tbTrackingCosts.Name = "tbTrackingCosts"
        Me.tbTrackingCosts.Size = New System.Drawing.Size(952, 684)
        Me.tbTrackingCosts.TabIndex = 0
        Me.tbTrackingCosts.Text = "Cost Tracking"
        '
        'tbRunningCosts
        '
        Me.tbRunningCosts.AutoScroll = True
        Me.tbRunningCosts.BackColor = System.Drawing.Color.Thistle
        Me.tbRunningCosts.Controls.Add(Me.gridRunningCost)
        Me.tbRunningCosts.ImageIndex = 0
        Me.tbRunningCosts.Location = New System.Drawing.Point(4, 25)
        Me.tbRunningCosts.Name = "tbRunningCosts"
        Me.tbRunningCosts.Size = New System.Drawing.Size(952, 684)
        Me.tbRunningCosts.TabIndex = 2
        Me.tbRunningCosts.Text = "Costs & Budget"
        '
        'gridRunningCost
        '
        Me.gridRunningCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.gridRunningCost.CheckedImage = CType(resources.GetObject("gridRunningCost.CheckedImage"), System.Drawing.Bitmap)
        Me.gridRunningCost.ContextMenuStrip = Me.ContextMenuStrip1
        Me.gridRunningCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridRunningCost.Location = New System.Drawing.Point(0, 0)
        Me.gridRunningCost.Name = "gridRunningCost"
        Me.gridRunningCost.Size = New System.Drawing.Size(952, 684)
        Me.gridRunningCost.TabIndex = 0
        Me.gridRunningCost.TopRow = 7
        Me.gridRunningCost.UncheckedImage = CType(resources.GetObject("gridRunningCost.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRowToolStripMenuItem, Me.DeleteRowToolStripMenuItem, Me.AddColumnToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(132, 70)
        '
        'AddRowToolStripMenuItem
        '
        Me.AddRowToolStripMenuItem.Name = "AddRowToolStripMenuItem"
        Me.AddRowToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.AddRowToolStripMenuItem.Text = "Add Row"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'AddColumnToolStripMenuItem
        '
        Me.AddColumnToolStripMenuItem.Name = "AddColumnToolStripMenuItem"
        Me.AddColumnToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.AddColumnToolStripMenuItem.Text = "Add Column"
        '
        'tbAssetCost
        '
        Me.tbAssetCost.AutoScroll = True
        Me.tbAssetCost.BackColor = System.Drawing.Color.LightBlue
        Me.tbAssetCost.Controls.Add(Me.gridAssetCost)
        Me.tbAssetCost.Location = New System.Drawing.Point(4, 25)
        Me.tbAssetCost.Name = "tbAssetCost"
        Me.tbAssetCost.Size = New System.Drawing.Size(952, 684)
        Me.tbAssetCost.TabIndex = 3
        Me.tbAssetCost.Text = "Asset Costs"
        '
        'gridAssetCost
        '
        Me.gridAssetCost.CheckedImage = CType(resources.GetObject("gridAssetCost.CheckedImage"), System.Drawing.Bitmap)
        Me.gridAssetCost.ContextMenuStrip = Me.ContextMenuStrip2
        Me.gridAssetCost.DisplayRowNumber = True
        Me.gridAssetCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridAssetCost.Location = New System.Drawing.Point(0, 0)
        Me.gridAssetCost.Name = "gridAssetCost"
        Me.gridAssetCost.Size = New System.Drawing.Size(952, 684)
        Me.gridAssetCost.TabIndex = 0
        Me.gridAssetCost.UncheckedImage = CType(resources.GetObject("gridAssetCost.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRowToolStripMenuItem1, Me.DeleteRowToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(130, 48)
        '
        'AddRowToolStripMenuItem1
        '
        Me.AddRowToolStripMenuItem1.Name = "AddRowToolStripMenuItem1"
        Me.AddRowToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.AddRowToolStripMenuItem1.Text = "Add Row"
        '
        'DeleteRowToolStripMenuItem1
        '
        Me.DeleteRowToolStripMenuItem1.Name = "DeleteRowToolStripMenuItem1"
        Me.DeleteRowToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.DeleteRowToolStripMenuItem1.Text = "Delete Row"
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        '
        'tsCost
        '
        Me.tsCost.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsCost.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload})
        Me.tsCost.Location = New System.Drawing.Point(0, 0)
        Me.tsCost.Name = "tsCost"
        Me.tsCost.Size = New System.Drawing.Size(960, 31)
        Me.tsCost.TabIndex = 3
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
        'uctlprojectcost
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.RoyalBlue
        Me.Controls.Add(Me.tsCost)
        Me.Controls.Add(Me.JaltavanTabControl1)
        Me.Name = "uctlprojectcost"
        Me.Size = New System.Drawing.Size(960, 744)
        Me.gbTrackingCosts.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.JaltavanTabControl1.ResumeLayout(False)
        Me.tbTrackingCosts.ResumeLayout(False)
        Me.tbRunningCosts.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tbAssetCost.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.tsCost.ResumeLayout(False)
        Me.tsCost.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents AddColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsCost As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbTrackingCosts As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtProjectBudgetPercentage As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtProjectVariance As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMonthlyBudget As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblVarianceAmount As System.Windows.Forms.Label
    Friend WithEvents lblMonthlyVariance As System.Windows.Forms.Label
    Friend WithEvents JaltavanTabControl1 As jaltavanTabControl.jaltavanTabControl
    Friend WithEvents tbTrackingCosts As System.Windows.Forms.TabPage
    Friend WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gridCost As FlexCell.Grid
    Friend WithEvents tbRunningCosts As System.Windows.Forms.TabPage
    Friend WithEvents tbAssetCost As System.Windows.Forms.TabPage
    Friend WithEvents gridRunningCost As FlexCell.Grid
    Friend WithEvents gridAssetCost As FlexCell.Grid
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
