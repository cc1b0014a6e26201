<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrentResourcesReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurrentResourcesReport))
        Me.gdCurrentReport = New FlexCell.Grid()
        Me.tsResourceReport = New System.Windows.Forms.ToolStrip()
        Me.tsGenerate = New System.Windows.Forms.ToolStripButton()
        Me.tsPreview = New System.Windows.Forms.ToolStripButton()
        Me.tsSaveAs = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcrobatPdfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblStartdate = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.tsResourceReport.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gdCurrentReport
        '
        Me.gdCurrentReport.CheckedImage = CType(resources.GetObject("gdCurrentReport.CheckedImage"), System.Drawing.Bitmap)
        Me.gdCurrentReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gdCurrentReport.Location = New System.Drawing.Point(0, 32)
        Me.gdCurrentReport.Name = "gdCurrentReport"
        Me.gdCurrentReport.Size = New System.Drawing.Size(515, 407)
        Me.gdCurrentReport.TabIndex = 1
        Me.gdCurrentReport.UncheckedImage = CType(resources.GetObject("gdCurrentReport.UncheckedImage"), System.Drawing.Bitmap)
        '
        'tsResourceReport
        '
        Me.tsResourceReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsResourceReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsGenerate, Me.tsPreview, Me.tsSaveAs})
        Me.tsResourceReport.Location = New System.Drawing.Point(0, 0)
        Me.tsResourceReport.Name = "tsResourceReport"
        Me.tsResourceReport.Size = New System.Drawing.Size(515, 32)
        Me.tsResourceReport.TabIndex = 2
        '
        'tsGenerate
        '
        Me.tsGenerate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGenerate.Image = CType(resources.GetObject("tsGenerate.Image"), System.Drawing.Image)
        Me.tsGenerate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGenerate.Name = "tsGenerate"
        Me.tsGenerate.Size = New System.Drawing.Size(23, 29)
        Me.tsGenerate.Text = "Generate"
        '
        'tsPreview
        '
        Me.tsPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPreview.Image = CType(resources.GetObject("tsPreview.Image"), System.Drawing.Image)
        Me.tsPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(23, 29)
        Me.tsPreview.Text = "Preview"
        '
        'tsSaveAs
        '
        Me.tsSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSaveAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExcelToolStripMenuItem, Me.AcrobatPdfToolStripMenuItem})
        Me.tsSaveAs.Image = CType(resources.GetObject("tsSaveAs.Image"), System.Drawing.Image)
        Me.tsSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSaveAs.Name = "tsSaveAs"
        Me.tsSaveAs.Size = New System.Drawing.Size(29, 29)
        Me.tsSaveAs.Text = "Save As"
        '
        'ExcelToolStripMenuItem
        '
        Me.ExcelToolStripMenuItem.Image = CType(resources.GetObject("ExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExcelToolStripMenuItem.Name = "ExcelToolStripMenuItem"
        Me.ExcelToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ExcelToolStripMenuItem.Text = "Excel"
        '
        'AcrobatPdfToolStripMenuItem
        '
        Me.AcrobatPdfToolStripMenuItem.Image = CType(resources.GetObject("AcrobatPdfToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcrobatPdfToolStripMenuItem.Name = "AcrobatPdfToolStripMenuItem"
        Me.AcrobatPdfToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.AcrobatPdfToolStripMenuItem.Text = "Acrobat pdf"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblEndDate)
        Me.Panel1.Controls.Add(Me.lblStartdate)
        Me.Panel1.Controls.Add(Me.dtEndDate)
        Me.Panel1.Controls.Add(Me.dtStartDate)
        Me.Panel1.Controls.Add(Me.tsResourceReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(515, 32)
        Me.Panel1.TabIndex = 4
        '
        'dtStartDate
        '
        Me.dtStartDate.CustomFormat = "dd MMM yyyy"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStartDate.Location = New System.Drawing.Point(153, 6)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(98, 20)
        Me.dtStartDate.TabIndex = 4
        '
        'dtEndDate
        '
        Me.dtEndDate.CustomFormat = "dd MMM yyyy"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEndDate.Location = New System.Drawing.Point(341, 6)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(96, 20)
        Me.dtEndDate.TabIndex = 5
        '
        'lblStartdate
        '
        Me.lblStartdate.AutoSize = True
        Me.lblStartdate.Location = New System.Drawing.Point(92, 9)
        Me.lblStartdate.Name = "lblStartdate"
        Me.lblStartdate.Size = New System.Drawing.Size(55, 13)
        Me.lblStartdate.TabIndex = 6
        Me.lblStartdate.Text = "Start Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(283, 10)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.TabIndex = 7
        Me.lblEndDate.Text = "End Date"
        '
        'CurrentResourcesReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 439)
        Me.Controls.Add(Me.gdCurrentReport)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CurrentResourcesReport"
        Me.Text = "Resources Report"
        Me.tsResourceReport.ResumeLayout(False)
        Me.tsResourceReport.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gdCurrentReport As FlexCell.Grid
    Friend WithEvents tsResourceReport As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tsGenerate As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents tsSaveAs As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcrobatPdfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartdate As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
End Class
