<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPERTChart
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPERTChart))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbPermessitic = New System.Windows.Forms.TabPage
        Me.pvPessimistic = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.pvExpected = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.pvWA = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.pvOptimistic = New DlhSoft.ProjectManagement.ControlLibrary.ProjectView
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.tsChart = New System.Windows.Forms.ToolStrip
        Me.tsSettings = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMonth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQuarter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuYear = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tbPermessitic.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.tsChart.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(632, 407)
        Me.SplitContainer1.SplitterDistance = 231
        Me.SplitContainer1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbPermessitic)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(632, 231)
        Me.TabControl1.TabIndex = 1
        '
        'tbPermessitic
        '
        Me.tbPermessitic.Controls.Add(Me.pvPessimistic)
        Me.tbPermessitic.Location = New System.Drawing.Point(4, 22)
        Me.tbPermessitic.Name = "tbPermessitic"
        Me.tbPermessitic.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPermessitic.Size = New System.Drawing.Size(624, 205)
        Me.tbPermessitic.TabIndex = 0
        Me.tbPermessitic.Text = "Pessimistic"
        Me.tbPermessitic.UseVisualStyleBackColor = True
        '
        'pvPessimistic
        '
        Me.pvPessimistic.DayWidth = 20.0!
        Me.pvPessimistic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pvPessimistic.Location = New System.Drawing.Point(3, 3)
        Me.pvPessimistic.Name = "pvPessimistic"
        Me.pvPessimistic.Size = New System.Drawing.Size(618, 199)
        Me.pvPessimistic.TabIndex = 0
        Me.pvPessimistic.Tag = "9999"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TabControl2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl3)
        Me.SplitContainer2.Size = New System.Drawing.Size(632, 172)
        Me.SplitContainer2.SplitterDistance = 84
        Me.SplitContainer2.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(632, 84)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.pvExpected)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(624, 58)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Expected"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'pvExpected
        '
        Me.pvExpected.DayWidth = 20.0!
        Me.pvExpected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pvExpected.Location = New System.Drawing.Point(3, 3)
        Me.pvExpected.Name = "pvExpected"
        Me.pvExpected.Size = New System.Drawing.Size(618, 52)
        Me.pvExpected.TabIndex = 0
        Me.pvExpected.Tag = "9999"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pvWA)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(624, 58)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Weighted Average"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pvWA
        '
        Me.pvWA.DayWidth = 20.0!
        Me.pvWA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pvWA.Location = New System.Drawing.Point(0, 0)
        Me.pvWA.Name = "pvWA"
        Me.pvWA.Size = New System.Drawing.Size(624, 58)
        Me.pvWA.TabIndex = 0
        Me.pvWA.Tag = "9999"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage5)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(632, 84)
        Me.TabControl3.TabIndex = 1
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.pvOptimistic)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(624, 58)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Optimistic"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'pvOptimistic
        '
        Me.pvOptimistic.DayWidth = 20.0!
        Me.pvOptimistic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pvOptimistic.Location = New System.Drawing.Point(3, 3)
        Me.pvOptimistic.Name = "pvOptimistic"
        Me.pvOptimistic.Size = New System.Drawing.Size(618, 52)
        Me.pvOptimistic.TabIndex = 0
        Me.pvOptimistic.Tag = "9999"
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
        'tsChart
        '
        Me.tsChart.BackColor = System.Drawing.Color.CornflowerBlue
        Me.tsChart.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSettings})
        Me.tsChart.Location = New System.Drawing.Point(0, 0)
        Me.tsChart.Name = "tsChart"
        Me.tsChart.Size = New System.Drawing.Size(632, 31)
        Me.tsChart.TabIndex = 4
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(632, 407)
        Me.Panel1.TabIndex = 5
        '
        'frmPERTChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 438)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsChart)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmPERTChart"
        Me.Text = "PERT Analysis"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tbPermessitic.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.tsChart.ResumeLayout(False)
        Me.tsChart.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pvPessimistic As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents pvExpected As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents pvOptimistic As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pvWA As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbPermessitic As System.Windows.Forms.TabPage
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents tsChart As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSettings As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuWeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuarter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
