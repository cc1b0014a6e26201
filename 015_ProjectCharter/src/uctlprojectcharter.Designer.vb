<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctlprojectcharter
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlprojectcharter))
        Me.txtProjectOwner = New System.Windows.Forms.TextBox
        Me.txtStandard = New System.Windows.Forms.TextBox
        Me.txtMethodology = New System.Windows.Forms.TextBox
        Me.txtBusinessCases = New System.Windows.Forms.TextBox
        Me.txtObjectives = New System.Windows.Forms.TextBox
        Me.txtProjectManager = New System.Windows.Forms.TextBox
        Me.txtProjectTitle = New System.Windows.Forms.TextBox
        Me.txtApprovedBy = New System.Windows.Forms.TextBox
        Me.gridCharter = New FlexCell.Grid
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.dtApproveddate = New System.Windows.Forms.DateTimePicker
        Me.lblApprovedDate = New System.Windows.Forms.Label
        Me.lblprojectowner = New System.Windows.Forms.Label
        Me.lblApprovedby = New System.Windows.Forms.Label
        Me.lblDeliverables = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PreviewCharter = New System.Windows.Forms.PrintPreviewDialog
        Me.tsCharter = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpTitle = New System.Windows.Forms.TabPage
        Me.tbProjectManager = New System.Windows.Forms.TabPage
        Me.tpObjectives = New System.Windows.Forms.TabPage
        Me.tpBusinessCases = New System.Windows.Forms.TabPage
        Me.tpMethodology = New System.Windows.Forms.TabPage
        Me.tpStandard = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.AddColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tsCharter.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpTitle.SuspendLayout()
        Me.tbProjectManager.SuspendLayout()
        Me.tpObjectives.SuspendLayout()
        Me.tpBusinessCases.SuspendLayout()
        Me.tpMethodology.SuspendLayout()
        Me.tpStandard.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtProjectOwner
        '
        Me.txtProjectOwner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjectOwner.Location = New System.Drawing.Point(94, 551)
        Me.txtProjectOwner.Multiline = True
        Me.txtProjectOwner.Name = "txtProjectOwner"
        Me.txtProjectOwner.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtProjectOwner.Size = New System.Drawing.Size(836, 49)
        Me.txtProjectOwner.TabIndex = 36
        '
        'txtStandard
        '
        Me.txtStandard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStandard.Location = New System.Drawing.Point(0, 0)
        Me.txtStandard.Multiline = True
        Me.txtStandard.Name = "txtStandard"
        Me.txtStandard.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStandard.Size = New System.Drawing.Size(909, 198)
        Me.txtStandard.TabIndex = 35
        '
        'txtMethodology
        '
        Me.txtMethodology.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMethodology.Location = New System.Drawing.Point(0, 0)
        Me.txtMethodology.Multiline = True
        Me.txtMethodology.Name = "txtMethodology"
        Me.txtMethodology.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMethodology.Size = New System.Drawing.Size(909, 198)
        Me.txtMethodology.TabIndex = 34
        '
        'txtBusinessCases
        '
        Me.txtBusinessCases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBusinessCases.Location = New System.Drawing.Point(0, 0)
        Me.txtBusinessCases.Multiline = True
        Me.txtBusinessCases.Name = "txtBusinessCases"
        Me.txtBusinessCases.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBusinessCases.Size = New System.Drawing.Size(909, 198)
        Me.txtBusinessCases.TabIndex = 33
        '
        'txtObjectives
        '
        Me.txtObjectives.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtObjectives.Location = New System.Drawing.Point(0, 0)
        Me.txtObjectives.Multiline = True
        Me.txtObjectives.Name = "txtObjectives"
        Me.txtObjectives.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtObjectives.Size = New System.Drawing.Size(909, 198)
        Me.txtObjectives.TabIndex = 32
        '
        'txtProjectManager
        '
        Me.txtProjectManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProjectManager.Location = New System.Drawing.Point(3, 3)
        Me.txtProjectManager.Multiline = True
        Me.txtProjectManager.Name = "txtProjectManager"
        Me.txtProjectManager.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtProjectManager.Size = New System.Drawing.Size(903, 192)
        Me.txtProjectManager.TabIndex = 31
        '
        'txtProjectTitle
        '
        Me.txtProjectTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProjectTitle.Location = New System.Drawing.Point(3, 3)
        Me.txtProjectTitle.Multiline = True
        Me.txtProjectTitle.Name = "txtProjectTitle"
        Me.txtProjectTitle.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtProjectTitle.Size = New System.Drawing.Size(903, 192)
        Me.txtProjectTitle.TabIndex = 30
        '
        'txtApprovedBy
        '
        Me.txtApprovedBy.Location = New System.Drawing.Point(91, 518)
        Me.txtApprovedBy.Name = "txtApprovedBy"
        Me.txtApprovedBy.Size = New System.Drawing.Size(216, 20)
        Me.txtApprovedBy.TabIndex = 29
        '
        'gridCharter
        '
        Me.gridCharter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridCharter.CheckedImage = CType(resources.GetObject("gridCharter.CheckedImage"), System.Drawing.Bitmap)
        Me.gridCharter.ContextMenuStrip = Me.ContextMenuStrip1
        Me.gridCharter.DisplayRowNumber = True
        Me.gridCharter.Location = New System.Drawing.Point(16, 252)
        Me.gridCharter.Name = "gridCharter"
        Me.gridCharter.Size = New System.Drawing.Size(917, 257)
        Me.gridCharter.TabIndex = 24
        Me.gridCharter.UncheckedImage = CType(resources.GetObject("gridCharter.UncheckedImage"), System.Drawing.Bitmap)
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
        'dtApproveddate
        '
        Me.dtApproveddate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtApproveddate.Location = New System.Drawing.Point(472, 518)
        Me.dtApproveddate.Name = "dtApproveddate"
        Me.dtApproveddate.Size = New System.Drawing.Size(167, 20)
        Me.dtApproveddate.TabIndex = 23
        '
        'lblApprovedDate
        '
        Me.lblApprovedDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApprovedDate.Location = New System.Drawing.Point(367, 521)
        Me.lblApprovedDate.Name = "lblApprovedDate"
        Me.lblApprovedDate.Size = New System.Drawing.Size(99, 18)
        Me.lblApprovedDate.TabIndex = 22
        Me.lblApprovedDate.Text = "Date of Approval"
        '
        'lblprojectowner
        '
        Me.lblprojectowner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblprojectowner.Location = New System.Drawing.Point(10, 551)
        Me.lblprojectowner.Name = "lblprojectowner"
        Me.lblprojectowner.Size = New System.Drawing.Size(77, 39)
        Me.lblprojectowner.TabIndex = 13
        Me.lblprojectowner.Text = "Project Owner and Users:"
        '
        'lblApprovedby
        '
        Me.lblApprovedby.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApprovedby.Location = New System.Drawing.Point(10, 521)
        Me.lblApprovedby.Name = "lblApprovedby"
        Me.lblApprovedby.Size = New System.Drawing.Size(79, 24)
        Me.lblApprovedby.TabIndex = 10
        Me.lblApprovedby.Text = "Approved By:"
        '
        'lblDeliverables
        '
        Me.lblDeliverables.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeliverables.Location = New System.Drawing.Point(13, 235)
        Me.lblDeliverables.Name = "lblDeliverables"
        Me.lblDeliverables.Size = New System.Drawing.Size(186, 14)
        Me.lblDeliverables.TabIndex = 8
        Me.lblDeliverables.Text = "Project Description/Deliverables:"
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
        'PreviewCharter
        '
        Me.PreviewCharter.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PreviewCharter.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PreviewCharter.ClientSize = New System.Drawing.Size(400, 300)
        Me.PreviewCharter.Enabled = True
        Me.PreviewCharter.Icon = CType(resources.GetObject("PreviewCharter.Icon"), System.Drawing.Icon)
        Me.PreviewCharter.Name = "PreviewCharter"
        Me.PreviewCharter.Visible = False
        '
        'tsCharter
        '
        Me.tsCharter.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsCharter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload})
        Me.tsCharter.Location = New System.Drawing.Point(0, 0)
        Me.tsCharter.Name = "tsCharter"
        Me.tsCharter.Size = New System.Drawing.Size(979, 31)
        Me.tsCharter.TabIndex = 38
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
        '
        'tsDownload
        '
        Me.tsDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDownload.Image = CType(resources.GetObject("tsDownload.Image"), System.Drawing.Image)
        Me.tsDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDownload.Name = "tsDownload"
        Me.tsDownload.Size = New System.Drawing.Size(28, 28)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpTitle)
        Me.TabControl1.Controls.Add(Me.tbProjectManager)
        Me.TabControl1.Controls.Add(Me.tpObjectives)
        Me.TabControl1.Controls.Add(Me.tpBusinessCases)
        Me.TabControl1.Controls.Add(Me.tpMethodology)
        Me.TabControl1.Controls.Add(Me.tpStandard)
        Me.TabControl1.Location = New System.Drawing.Point(16, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(917, 224)
        Me.TabControl1.TabIndex = 37
        '
        'tpTitle
        '
        Me.tpTitle.Controls.Add(Me.txtProjectTitle)
        Me.tpTitle.Location = New System.Drawing.Point(4, 22)
        Me.tpTitle.Name = "tpTitle"
        Me.tpTitle.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTitle.Size = New System.Drawing.Size(909, 198)
        Me.tpTitle.TabIndex = 0
        Me.tpTitle.Text = "Project Title and Description   "
        Me.tpTitle.UseVisualStyleBackColor = True
        '
        'tbProjectManager
        '
        Me.tbProjectManager.Controls.Add(Me.txtProjectManager)
        Me.tbProjectManager.Location = New System.Drawing.Point(4, 22)
        Me.tbProjectManager.Name = "tbProjectManager"
        Me.tbProjectManager.Padding = New System.Windows.Forms.Padding(3)
        Me.tbProjectManager.Size = New System.Drawing.Size(909, 198)
        Me.tbProjectManager.TabIndex = 1
        Me.tbProjectManager.Text = "Project Manager Assigned and Authority Level    "
        Me.tbProjectManager.UseVisualStyleBackColor = True
        '
        'tpObjectives
        '
        Me.tpObjectives.Controls.Add(Me.txtObjectives)
        Me.tpObjectives.Location = New System.Drawing.Point(4, 22)
        Me.tpObjectives.Name = "tpObjectives"
        Me.tpObjectives.Size = New System.Drawing.Size(909, 198)
        Me.tpObjectives.TabIndex = 2
        Me.tpObjectives.Text = "Objectives"
        Me.tpObjectives.UseVisualStyleBackColor = True
        '
        'tpBusinessCases
        '
        Me.tpBusinessCases.Controls.Add(Me.txtBusinessCases)
        Me.tpBusinessCases.Location = New System.Drawing.Point(4, 22)
        Me.tpBusinessCases.Name = "tpBusinessCases"
        Me.tpBusinessCases.Size = New System.Drawing.Size(909, 198)
        Me.tpBusinessCases.TabIndex = 3
        Me.tpBusinessCases.Text = "Business Cases"
        Me.tpBusinessCases.UseVisualStyleBackColor = True
        '
        'tpMethodology
        '
        Me.tpMethodology.Controls.Add(Me.txtMethodology)
        Me.tpMethodology.Location = New System.Drawing.Point(4, 22)
        Me.tpMethodology.Name = "tpMethodology"
        Me.tpMethodology.Size = New System.Drawing.Size(909, 198)
        Me.tpMethodology.TabIndex = 4
        Me.tpMethodology.Text = "Methodology"
        Me.tpMethodology.UseVisualStyleBackColor = True
        '
        'tpStandard
        '
        Me.tpStandard.Controls.Add(Me.txtStandard)
        Me.tpStandard.Location = New System.Drawing.Point(4, 22)
        Me.tpStandard.Name = "tpStandard"
        Me.tpStandard.Size = New System.Drawing.Size(909, 198)
        Me.tpStandard.TabIndex = 5
        Me.tpStandard.Text = "Standard"
        Me.tpStandard.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dtApproveddate)
        Me.Panel2.Controls.Add(Me.lblApprovedDate)
        Me.Panel2.Controls.Add(Me.txtProjectOwner)
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Controls.Add(Me.txtApprovedBy)
        Me.Panel2.Controls.Add(Me.gridCharter)
        Me.Panel2.Controls.Add(Me.lblDeliverables)
        Me.Panel2.Controls.Add(Me.lblprojectowner)
        Me.Panel2.Controls.Add(Me.lblApprovedby)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 31)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(979, 603)
        Me.Panel2.TabIndex = 39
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
        'uctlprojectcharter
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.tsCharter)
        Me.Name = "uctlprojectcharter"
        Me.Size = New System.Drawing.Size(979, 634)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tsCharter.ResumeLayout(False)
        Me.tsCharter.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpTitle.ResumeLayout(False)
        Me.tpTitle.PerformLayout()
        Me.tbProjectManager.ResumeLayout(False)
        Me.tbProjectManager.PerformLayout()
        Me.tpObjectives.ResumeLayout(False)
        Me.tpObjectives.PerformLayout()
        Me.tpBusinessCases.ResumeLayout(False)
        Me.tpBusinessCases.PerformLayout()
        Me.tpMethodology.ResumeLayout(False)
        Me.tpMethodology.PerformLayout()
        Me.tpStandard.ResumeLayout(False)
        Me.tpStandard.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridCharter As FlexCell.Grid
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtApproveddate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblApprovedDate As System.Windows.Forms.Label
    Friend WithEvents txtApprovedBy As System.Windows.Forms.TextBox
    Friend WithEvents lblprojectowner As System.Windows.Forms.Label
    Friend WithEvents lblApprovedby As System.Windows.Forms.Label
    Friend WithEvents lblDeliverables As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PreviewCharter As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents txtStandard As System.Windows.Forms.TextBox
    Friend WithEvents txtMethodology As System.Windows.Forms.TextBox
    Friend WithEvents txtBusinessCases As System.Windows.Forms.TextBox
    Friend WithEvents txtObjectives As System.Windows.Forms.TextBox
    Friend WithEvents txtProjectManager As System.Windows.Forms.TextBox
    Friend WithEvents txtProjectTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtProjectOwner As System.Windows.Forms.TextBox
    Friend WithEvents tsCharter As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpTitle As System.Windows.Forms.TabPage
    Friend WithEvents tbProjectManager As System.Windows.Forms.TabPage
    Friend WithEvents tpObjectives As System.Windows.Forms.TabPage
    Friend WithEvents tpBusinessCases As System.Windows.Forms.TabPage
    Friend WithEvents tpMethodology As System.Windows.Forms.TabPage
    Friend WithEvents tpStandard As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AddColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
