<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MergeCharts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MergeCharts))
        Me.ProjectView1 = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.pvTmp = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.MergeChartStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByWeekToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByMonthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByQuarterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByYearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel3.SuspendLayout()
        Me.MergeChartStrip.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProjectView1
        '
        Me.ProjectView1.DayWidth = 20.0!
        Me.ProjectView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectView1.Location = New System.Drawing.Point(0, 0)
        Me.ProjectView1.Name = "ProjectView1"
        Me.ProjectView1.Size = New System.Drawing.Size(583, 297)
        Me.ProjectView1.TabIndex = 0
        Me.ProjectView1.Tag = "9999"
        '
        'pvTmp
        '
        Me.pvTmp.DayWidth = 20.0!
        Me.pvTmp.Location = New System.Drawing.Point(513, 275)
        Me.pvTmp.Name = "pvTmp"
        Me.pvTmp.Size = New System.Drawing.Size(34, 22)
        Me.pvTmp.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 331)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(583, 41)
        Me.Panel1.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.MergeChartStrip)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(583, 34)
        Me.Panel3.TabIndex = 4
        '
        'MergeChartStrip
        '
        Me.MergeChartStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ScaleToolStripMenuItem})
        Me.MergeChartStrip.Location = New System.Drawing.Point(0, 0)
        Me.MergeChartStrip.MdiWindowListItem = Me.FileToolStripMenuItem
        Me.MergeChartStrip.Name = "MergeChartStrip"
        Me.MergeChartStrip.Size = New System.Drawing.Size(583, 24)
        Me.MergeChartStrip.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.PreviewToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ProjectView1)
        Me.Panel2.Controls.Add(Me.pvTmp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(583, 297)
        Me.Panel2.TabIndex = 5
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'ScaleToolStripMenuItem
        '
        Me.ScaleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ByWeekToolStripMenuItem, Me.ByMonthToolStripMenuItem, Me.ByQuarterToolStripMenuItem, Me.ByYearToolStripMenuItem})
        Me.ScaleToolStripMenuItem.Name = "ScaleToolStripMenuItem"
        Me.ScaleToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ScaleToolStripMenuItem.Text = "Display"
        '
        'ByWeekToolStripMenuItem
        '
        Me.ByWeekToolStripMenuItem.Name = "ByWeekToolStripMenuItem"
        Me.ByWeekToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByWeekToolStripMenuItem.Text = "By Week"
        '
        'ByMonthToolStripMenuItem
        '
        Me.ByMonthToolStripMenuItem.Name = "ByMonthToolStripMenuItem"
        Me.ByMonthToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByMonthToolStripMenuItem.Text = "By Month"
        '
        'ByQuarterToolStripMenuItem
        '
        Me.ByQuarterToolStripMenuItem.Name = "ByQuarterToolStripMenuItem"
        Me.ByQuarterToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByQuarterToolStripMenuItem.Text = "By Quarter"
        '
        'ByYearToolStripMenuItem
        '
        Me.ByYearToolStripMenuItem.Name = "ByYearToolStripMenuItem"
        Me.ByYearToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByYearToolStripMenuItem.Text = "By Year"
        '
        'MergeCharts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 372)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MergeChartStrip
        Me.Name = "MergeCharts"
        Me.Text = "Merge Gantt Charts"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.MergeChartStrip.ResumeLayout(False)
        Me.MergeChartStrip.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProjectView1 As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents pvTmp As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MergeChartStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByWeekToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByMonthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByQuarterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ByYearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
