<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPERTEntry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPERTEntry))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gdPERT = New FlexCell.Grid
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.tsSave = New System.Windows.Forms.ToolStripButton
        Me.tsPERTWeight = New System.Windows.Forms.ToolStripButton
        Me.tsGanttChart = New System.Windows.Forms.ToolStripButton
        Me.tsRefresh = New System.Windows.Forms.ToolStripButton
        Me.tsPERT = New System.Windows.Forms.ToolStrip
        Me.Panel1.SuspendLayout()
        Me.tsPERT.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gdPERT)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(672, 324)
        Me.Panel1.TabIndex = 2
        '
        'gdPERT
        '
        Me.gdPERT.CheckedImage = CType(resources.GetObject("gdPERT.CheckedImage"), System.Drawing.Bitmap)
        Me.gdPERT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdPERT.Location = New System.Drawing.Point(0, 0)
        Me.gdPERT.Name = "gdPERT"
        Me.gdPERT.Size = New System.Drawing.Size(672, 324)
        Me.gdPERT.TabIndex = 0
        Me.gdPERT.UncheckedImage = CType(resources.GetObject("gdPERT.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "000241.ico")
        Me.ImageList2.Images.SetKeyName(2, "015283.ico")
        '
        'tsSave
        '
        Me.tsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(23, 22)
        Me.tsSave.Text = "Save PERT data"
        Me.tsSave.ToolTipText = "Save PERT Analysis"
        '
        'tsPERTWeight
        '
        Me.tsPERTWeight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPERTWeight.Image = CType(resources.GetObject("tsPERTWeight.Image"), System.Drawing.Image)
        Me.tsPERTWeight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPERTWeight.Name = "tsPERTWeight"
        Me.tsPERTWeight.Size = New System.Drawing.Size(23, 22)
        Me.tsPERTWeight.Text = "Calculate Weight"
        Me.tsPERTWeight.ToolTipText = "Set Weights"
        '
        'tsGanttChart
        '
        Me.tsGanttChart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGanttChart.Image = CType(resources.GetObject("tsGanttChart.Image"), System.Drawing.Image)
        Me.tsGanttChart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGanttChart.Name = "tsGanttChart"
        Me.tsGanttChart.Size = New System.Drawing.Size(23, 22)
        Me.tsGanttChart.Text = "Generate Gantt Chart"
        '
        'tsRefresh
        '
        Me.tsRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRefresh.Image = CType(resources.GetObject("tsRefresh.Image"), System.Drawing.Image)
        Me.tsRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRefresh.Name = "tsRefresh"
        Me.tsRefresh.Size = New System.Drawing.Size(23, 22)
        Me.tsRefresh.Text = "Rework"
        Me.tsRefresh.ToolTipText = "Rework"
        '
        'tsPERT
        '
        Me.tsPERT.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSave, Me.tsPERTWeight, Me.tsGanttChart, Me.tsRefresh})
        Me.tsPERT.Location = New System.Drawing.Point(0, 0)
        Me.tsPERT.Name = "tsPERT"
        Me.tsPERT.Size = New System.Drawing.Size(672, 25)
        Me.tsPERT.TabIndex = 1
        Me.tsPERT.Text = "PERT Analysis"
        '
        'frmPERTEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 349)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsPERT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmPERTEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PERT Entry"
        Me.Panel1.ResumeLayout(False)
        Me.tsPERT.ResumeLayout(False)
        Me.tsPERT.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gdPERT As FlexCell.Grid
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPERTWeight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsGanttChart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPERT As System.Windows.Forms.ToolStrip
End Class
