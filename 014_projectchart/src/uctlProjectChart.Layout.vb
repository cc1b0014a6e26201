Partial Public Class uctlProjectChart
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlProjectChart))
        Dim Matrix1 As System.Drawing.Drawing2D.Matrix = New System.Drawing.Drawing2D.Matrix
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.JaltavanTabControl1 = New jaltavanTabControl.jaltavanTabControl
        Me.tbGanttChart = New System.Windows.Forms.TabPage
        Me.Project1 = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.tpResourceSheet = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.gdResourceSheet = New FlexCell.Grid
        Me.gdTaskDetails = New FlexCell.Grid
        Me.tbWBSList = New System.Windows.Forms.TabPage
        Me.ProjectTmp = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.gridIssue = New FlexCell.Grid
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tbPERT = New System.Windows.Forms.TabPage
        Me.Pert1 = New jaltavan.pert.PERT
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstColumns = New System.Windows.Forms.ImageList(Me.components)
        Me.tbSetTime = New System.Windows.Forms.TabPage
        Me.tbDefineDate = New System.Windows.Forms.TabPage
        Me.tbAddNonDate = New System.Windows.Forms.TabPage
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.tsGenerate = New System.Windows.Forms.ToolStripButton
        Me.tsConfig = New System.Windows.Forms.ToolStripButton
        Me.tsSettings = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMonth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQuarter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuYear = New System.Windows.Forms.ToolStripMenuItem
        Me.tsChart = New System.Windows.Forms.ToolStrip
        Me.tsChangeColor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.UpdateTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TaskInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveBaselineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearBaselineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsCalendar = New System.Windows.Forms.ToolStripButton
        Me.tsResource = New System.Windows.Forms.ToolStripButton
        Me.JaltavanTabControl1.SuspendLayout()
        Me.tbGanttChart.SuspendLayout()
        Me.tpResourceSheet.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tbWBSList.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tbPERT.SuspendLayout()
        Me.tsChart.SuspendLayout()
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
        Me.ImageList2.Images.SetKeyName(5, "000241.ico")
        Me.ImageList2.Images.SetKeyName(6, "052.ICO")
        Me.ImageList2.Images.SetKeyName(7, "015283.ico")
        '
        'JaltavanTabControl1
        '
        Me.JaltavanTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JaltavanTabControl1.Controls.Add(Me.tbGanttChart)
        Me.JaltavanTabControl1.Controls.Add(Me.tpResourceSheet)
        Me.JaltavanTabControl1.Controls.Add(Me.tbWBSList)
        Me.JaltavanTabControl1.Controls.Add(Me.tbPERT)
        Me.JaltavanTabControl1.ImageList = Me.imageList1
        Me.JaltavanTabControl1.Location = New System.Drawing.Point(0, 30)
        Me.JaltavanTabControl1.myBackColor = System.Drawing.Color.Transparent
        Me.JaltavanTabControl1.Name = "JaltavanTabControl1"
        Me.JaltavanTabControl1.SelectedIndex = 0
        Me.JaltavanTabControl1.Size = New System.Drawing.Size(773, 632)
        Me.JaltavanTabControl1.TabIndex = 2
        '
        'tbGanttChart
        '
        Me.tbGanttChart.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbGanttChart.Controls.Add(Me.Project1)
        Me.tbGanttChart.ImageIndex = 2
        Me.tbGanttChart.Location = New System.Drawing.Point(4, 25)
        Me.tbGanttChart.Name = "tbGanttChart"
        Me.tbGanttChart.Size = New System.Drawing.Size(765, 603)
        Me.tbGanttChart.TabIndex = 0
        Me.tbGanttChart.Text = "Gantt Chart"
        '
        'Project1
        '
        Me.Project1.AllowGanttChartTaskDrag = True
        Me.Project1.DayWidth = 20.0!
        Me.Project1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Project1.Location = New System.Drawing.Point(0, 0)
        Me.Project1.Name = "Project1"
        Me.Project1.Size = New System.Drawing.Size(765, 603)
        Me.Project1.TabIndex = 0
        Me.Project1.Tag = "9999"
        '
        'tpResourceSheet
        '
        Me.tpResourceSheet.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tpResourceSheet.Controls.Add(Me.SplitContainer1)
        Me.tpResourceSheet.ImageIndex = 4
        Me.tpResourceSheet.Location = New System.Drawing.Point(4, 25)
        Me.tpResourceSheet.Name = "tpResourceSheet"
        Me.tpResourceSheet.Size = New System.Drawing.Size(765, 603)
        Me.tpResourceSheet.TabIndex = 3
        Me.tpResourceSheet.Text = "Resources Sheet"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.gdResourceSheet)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gdTaskDetails)
        Me.SplitContainer1.Size = New System.Drawing.Size(765, 603)
        Me.SplitContainer1.SplitterDistance = 212
        Me.SplitContainer1.TabIndex = 0
        '
        'gdResourceSheet
        '
        Me.gdResourceSheet.CheckedImage = CType(resources.GetObject("gdResourceSheet.CheckedImage"), System.Drawing.Bitmap)
        Me.gdResourceSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdResourceSheet.Location = New System.Drawing.Point(0, 0)
        Me.gdResourceSheet.Name = "gdResourceSheet"
        Me.gdResourceSheet.Size = New System.Drawing.Size(765, 212)
        Me.gdResourceSheet.TabIndex = 0
        Me.gdResourceSheet.UncheckedImage = CType(resources.GetObject("gdResourceSheet.UncheckedImage"), System.Drawing.Bitmap)
        '
        'gdTaskDetails
        '
        Me.gdTaskDetails.CheckedImage = CType(resources.GetObject("gdTaskDetails.CheckedImage"), System.Drawing.Bitmap)
        Me.gdTaskDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdTaskDetails.Location = New System.Drawing.Point(0, 0)
        Me.gdTaskDetails.Name = "gdTaskDetails"
        Me.gdTaskDetails.Size = New System.Drawing.Size(765, 387)
        Me.gdTaskDetails.TabIndex = 0
        Me.gdTaskDetails.UncheckedImage = CType(resources.GetObject("gdTaskDetails.UncheckedImage"), System.Drawing.Bitmap)
        '
        'tbWBSList
        '
        Me.tbWBSList.BackColor = System.Drawing.Color.Lavender
        Me.tbWBSList.Controls.Add(Me.ProjectTmp)
        Me.tbWBSList.Controls.Add(Me.gridIssue)
        Me.tbWBSList.ImageIndex = 1
        Me.tbWBSList.Location = New System.Drawing.Point(4, 25)
        Me.tbWBSList.Name = "tbWBSList"
        Me.tbWBSList.Size = New System.Drawing.Size(765, 603)
        Me.tbWBSList.TabIndex = 1
        Me.tbWBSList.Text = "Project Issue"
        '
        'ProjectTmp
        '
        Me.ProjectTmp.DayWidth = 20.0!
        Me.ProjectTmp.Location = New System.Drawing.Point(564, 3)
        Me.ProjectTmp.Name = "ProjectTmp"
        Me.ProjectTmp.Size = New System.Drawing.Size(10, 17)
        Me.ProjectTmp.TabIndex = 1
        Me.ProjectTmp.Visible = False
        '
        'gridIssue
        '
        Me.gridIssue.CheckedImage = CType(resources.GetObject("gridIssue.CheckedImage"), System.Drawing.Bitmap)
        Me.gridIssue.Cols = 20
        Me.gridIssue.ContextMenuStrip = Me.ContextMenuStrip1
        Me.gridIssue.DisplayRowNumber = True
        Me.gridIssue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridIssue.Location = New System.Drawing.Point(0, 0)
        Me.gridIssue.Name = "gridIssue"
        Me.gridIssue.Size = New System.Drawing.Size(765, 603)
        Me.gridIssue.TabIndex = 0
        Me.gridIssue.UncheckedImage = CType(resources.GetObject("gridIssue.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRowToolStripMenuItem, Me.DToolStripMenuItem, Me.AddColumnToolStripMenuItem, Me.DeleteColumnToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 92)
        '
        'AddRowToolStripMenuItem
        '
        Me.AddRowToolStripMenuItem.Name = "AddRowToolStripMenuItem"
        Me.AddRowToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.AddRowToolStripMenuItem.Text = "Add Row"
        '
        'DToolStripMenuItem
        '
        Me.DToolStripMenuItem.Name = "DToolStripMenuItem"
        Me.DToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.DToolStripMenuItem.Text = "Delete Row"
        '
        'AddColumnToolStripMenuItem
        '
        Me.AddColumnToolStripMenuItem.Name = "AddColumnToolStripMenuItem"
        Me.AddColumnToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.AddColumnToolStripMenuItem.Text = "Add Column"
        '
        'DeleteColumnToolStripMenuItem
        '
        Me.DeleteColumnToolStripMenuItem.Name = "DeleteColumnToolStripMenuItem"
        Me.DeleteColumnToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.DeleteColumnToolStripMenuItem.Text = "Delete Column"
        '
        'tbPERT
        '
        Me.tbPERT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbPERT.Controls.Add(Me.Pert1)
        Me.tbPERT.ImageIndex = 3
        Me.tbPERT.Location = New System.Drawing.Point(4, 25)
        Me.tbPERT.Name = "tbPERT"
        Me.tbPERT.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPERT.Size = New System.Drawing.Size(765, 603)
        Me.tbPERT.TabIndex = 2
        Me.tbPERT.Text = "Network Diagram"
        '
        'Pert1
        '
        Me.Pert1.AutoScroll = True
        Me.Pert1.AutoSize = True
        Me.Pert1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Pert1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pert1.Location = New System.Drawing.Point(3, 3)
        Me.Pert1.Name = "Pert1"
        Me.Pert1.Size = New System.Drawing.Size(759, 597)
        Me.Pert1.TabIndex = 0
        Me.Pert1.Transform = Matrix1
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        Me.imageList1.Images.SetKeyName(3, "015762.ico")
        Me.imageList1.Images.SetKeyName(4, "014441.ico")
        '
        'imglstColumns
        '
        Me.imglstColumns.ImageStream = CType(resources.GetObject("imglstColumns.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstColumns.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstColumns.Images.SetKeyName(0, "")
        '
        'tbSetTime
        '
        Me.tbSetTime.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tbSetTime.ImageIndex = 2
        Me.tbSetTime.Location = New System.Drawing.Point(4, 25)
        Me.tbSetTime.Name = "tbSetTime"
        Me.tbSetTime.Size = New System.Drawing.Size(560, 267)
        Me.tbSetTime.TabIndex = 0
        Me.tbSetTime.Text = "Set Time Baseline"
        '
        'tbDefineDate
        '
        Me.tbDefineDate.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbDefineDate.ImageIndex = 1
        Me.tbDefineDate.Location = New System.Drawing.Point(4, 25)
        Me.tbDefineDate.Name = "tbDefineDate"
        Me.tbDefineDate.Size = New System.Drawing.Size(560, 267)
        Me.tbDefineDate.TabIndex = 1
        Me.tbDefineDate.Text = "Define Working Date & Time"
        '
        'tbAddNonDate
        '
        Me.tbAddNonDate.AllowDrop = True
        Me.tbAddNonDate.BackColor = System.Drawing.Color.SkyBlue
        Me.tbAddNonDate.ImageIndex = 0
        Me.tbAddNonDate.Location = New System.Drawing.Point(4, 25)
        Me.tbAddNonDate.Name = "tbAddNonDate"
        Me.tbAddNonDate.Size = New System.Drawing.Size(560, 267)
        Me.tbAddNonDate.TabIndex = 2
        Me.tbAddNonDate.Text = "Add Non Working Date"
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
        'tsGenerate
        '
        Me.tsGenerate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGenerate.Image = CType(resources.GetObject("tsGenerate.Image"), System.Drawing.Image)
        Me.tsGenerate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGenerate.Name = "tsGenerate"
        Me.tsGenerate.Size = New System.Drawing.Size(28, 28)
        Me.tsGenerate.ToolTipText = "Generate"
        '
        'tsConfig
        '
        Me.tsConfig.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsConfig.Image = CType(resources.GetObject("tsConfig.Image"), System.Drawing.Image)
        Me.tsConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsConfig.Name = "tsConfig"
        Me.tsConfig.Size = New System.Drawing.Size(28, 28)
        Me.tsConfig.ToolTipText = "Printer Confguration"
        '
        'tsSettings
        '
        Me.tsSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWeek, Me.mnuMonth, Me.mnuQuarter, Me.mnuYear})
        Me.tsSettings.Image = CType(resources.GetObject("tsSettings.Image"), System.Drawing.Image)
        Me.tsSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSettings.Name = "tsSettings"
        Me.tsSettings.Size = New System.Drawing.Size(37, 28)
        Me.tsSettings.ToolTipText = "Display setting"
        '
        'mnuWeek
        '
        Me.mnuWeek.Name = "mnuWeek"
        Me.mnuWeek.Size = New System.Drawing.Size(127, 22)
        Me.mnuWeek.Text = "By Week"
        '
        'mnuMonth
        '
        Me.mnuMonth.Name = "mnuMonth"
        Me.mnuMonth.Size = New System.Drawing.Size(127, 22)
        Me.mnuMonth.Text = "By Month"
        '
        'mnuQuarter
        '
        Me.mnuQuarter.Name = "mnuQuarter"
        Me.mnuQuarter.Size = New System.Drawing.Size(127, 22)
        Me.mnuQuarter.Text = "By Quarter"
        '
        'mnuYear
        '
        Me.mnuYear.Name = "mnuYear"
        Me.mnuYear.Size = New System.Drawing.Size(127, 22)
        Me.mnuYear.Text = "By Year"
        '
        'tsChart
        '
        Me.tsChart.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tsChart.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload, Me.tsGenerate, Me.tsConfig, Me.tsSettings, Me.tsChangeColor, Me.ToolStripDropDownButton1, Me.tsCalendar, Me.tsResource})
        Me.tsChart.Location = New System.Drawing.Point(0, 0)
        Me.tsChart.Name = "tsChart"
        Me.tsChart.Size = New System.Drawing.Size(773, 31)
        Me.tsChart.TabIndex = 3
        '
        'tsChangeColor
        '
        Me.tsChangeColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsChangeColor.Image = CType(resources.GetObject("tsChangeColor.Image"), System.Drawing.Image)
        Me.tsChangeColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsChangeColor.Name = "tsChangeColor"
        Me.tsChangeColor.Size = New System.Drawing.Size(28, 28)
        Me.tsChangeColor.Text = "Change Color"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateTaskToolStripMenuItem, Me.TaskInformationToolStripMenuItem, Me.SaveBaselineToolStripMenuItem, Me.ClearBaselineToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(37, 28)
        Me.ToolStripDropDownButton1.Text = "Project Tracking"
        '
        'UpdateTaskToolStripMenuItem
        '
        Me.UpdateTaskToolStripMenuItem.Name = "UpdateTaskToolStripMenuItem"
        Me.UpdateTaskToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.UpdateTaskToolStripMenuItem.Text = "Update Task"
        '
        'TaskInformationToolStripMenuItem
        '
        Me.TaskInformationToolStripMenuItem.Name = "TaskInformationToolStripMenuItem"
        Me.TaskInformationToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.TaskInformationToolStripMenuItem.Text = "Update Project Progress"
        '
        'SaveBaselineToolStripMenuItem
        '
        Me.SaveBaselineToolStripMenuItem.Name = "SaveBaselineToolStripMenuItem"
        Me.SaveBaselineToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SaveBaselineToolStripMenuItem.Text = "Save Baseline"
        '
        'ClearBaselineToolStripMenuItem
        '
        Me.ClearBaselineToolStripMenuItem.Name = "ClearBaselineToolStripMenuItem"
        Me.ClearBaselineToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ClearBaselineToolStripMenuItem.Text = "Clear Baseline"
        '
        'tsCalendar
        '
        Me.tsCalendar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCalendar.Image = CType(resources.GetObject("tsCalendar.Image"), System.Drawing.Image)
        Me.tsCalendar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCalendar.Name = "tsCalendar"
        Me.tsCalendar.Size = New System.Drawing.Size(28, 28)
        Me.tsCalendar.Text = "Calendar"
        Me.tsCalendar.ToolTipText = "Schedule"
        '
        'tsResource
        '
        Me.tsResource.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsResource.Image = CType(resources.GetObject("tsResource.Image"), System.Drawing.Image)
        Me.tsResource.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsResource.Name = "tsResource"
        Me.tsResource.Size = New System.Drawing.Size(28, 28)
        Me.tsResource.Text = "Resources"
        Me.tsResource.ToolTipText = "Resources"
        '
        'uctlProjectChart
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.tsChart)
        Me.Controls.Add(Me.JaltavanTabControl1)
        Me.Name = "uctlProjectChart"
        Me.Size = New System.Drawing.Size(773, 662)
        Me.JaltavanTabControl1.ResumeLayout(False)
        Me.tbGanttChart.ResumeLayout(False)
        Me.tpResourceSheet.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.tbWBSList.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tbPERT.ResumeLayout(False)
        Me.tbPERT.PerformLayout()
        Me.tsChart.ResumeLayout(False)
        Me.tsChart.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Runs once the designer layout exists and sets the ProjectView's behaviour at runtime, so
    ''' these values win over any designer value for the same property.
    ''' </summary>
    Private Sub uctlProjectChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Code for the design of the Project Chart

            Project1.AllowGanttChartTaskDrag = True
            ' Turns off the built-in edit form and edit-panel buttons but keeps the grid header
            ' context menus and the split, level-resources and find buttons. The ProjectView's own
            ' print button is hidden, leaving the Preview/Print button on tsChart.
            Project1.AllowEditForm = False
            Project1.UseDataGridViewColumnHeaderContextMenu = True
            Project1.UseDataGridViewRowHeaderContextMenu = True
            Project1.ToolStripVisible = True
            Project1.SplitRemainingWorkToolStripButtonVisible = True
            Project1.EditPanelToolStripButtonsVisible = False
            Project1.LevelResourcesToolStripButtonVisible = True
            Project1.FindToolStripButtonVisible = True
            Project1.PrintToolStripButtonVisible = False

            ' Columns are picked by fixed position in the ProjectView grid. If that index is out
            ' of range, it throws, and the rest of this Load is skipped.
            Project1.DataGridView.Columns(2).HeaderText = "Task Description"
            Project1.DataGridView.Columns(17).HeaderText = "Person Assigned"

            ' TabPages(3) is the Network Diagram tab, the fourth page added in
            ' InitializeComponent.
            Pert1.Width = JaltavanTabControl1.TabPages(3).Width
            ' Copies the whole tab page size rather than its padded inner area: at designer size,
            ' 765 by 603 instead of the 759 by 597 that Pert1 gets inside the 3-pixel padding.
            Pert1.Height = JaltavanTabControl1.TabPages(3).Height

        Catch ex As Exception
            ' Errors are only reported here. The control still shows, with just the settings
            ' applied before the failure.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub

End Class
