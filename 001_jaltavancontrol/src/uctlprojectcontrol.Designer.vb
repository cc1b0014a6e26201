Partial Class uctlprojectcontrol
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

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tsControl As System.Windows.Forms.ToolStrip
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gridControl As FlexCell.Grid
    Friend WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctlprojectcontrol))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gridControl = New FlexCell.Grid
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.tsControl = New System.Windows.Forms.ToolStrip
        Me.tsPreview = New System.Windows.Forms.ToolStripButton
        Me.tsRetrieve = New System.Windows.Forms.ToolStripButton
        Me.tsDownload = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ContextMenuStrip1.SuspendLayout()
        Me.tsControl.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'imageList1
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        Me.imageList1.Images.SetKeyName(3, "")
        Me.imageList1.Images.SetKeyName(4, "")
        Me.imageList1.Images.SetKeyName(5, "")
        Me.imageList1.Images.SetKeyName(6, "")
        Me.imageList1.Images.SetKeyName(7, "015374.ico")
        'gridControl
        Me.gridControl.BackColor1 = System.Drawing.Color.LightBlue
        Me.gridControl.CheckedImage = CType(resources.GetObject("gridControl.CheckedImage"), System.Drawing.Bitmap)
        Me.gridControl.Cols = 10
        Me.gridControl.ContextMenuStrip = Me.ContextMenuStrip1
        Me.gridControl.DisplayRowNumber = True
        Me.gridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridControl.Location = New System.Drawing.Point(0, 0)
        Me.gridControl.Name = "gridControl"
        Me.gridControl.Size = New System.Drawing.Size(776, 619)
        Me.gridControl.TabIndex = 2
        Me.gridControl.UncheckedImage = CType(resources.GetObject("gridControl.UncheckedImage"), System.Drawing.Bitmap)
        'ContextMenuStrip1
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRowToolStripMenuItem, Me.DeleteRowToolStripMenuItem, Me.AddColumnToolStripMenuItem, Me.DeleteColumnToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 92)
        'AddRowToolStripMenuItem
        Me.AddRowToolStripMenuItem.Name = "AddRowToolStripMenuItem"
        Me.AddRowToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.AddRowToolStripMenuItem.Text = "Add Row"
        'DeleteRowToolStripMenuItem
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        'AddColumnToolStripMenuItem
        Me.AddColumnToolStripMenuItem.Name = "AddColumnToolStripMenuItem"
        Me.AddColumnToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.AddColumnToolStripMenuItem.Text = "Add Column"
        'DeleteColumnToolStripMenuItem
        Me.DeleteColumnToolStripMenuItem.Name = "DeleteColumnToolStripMenuItem"
        Me.DeleteColumnToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.DeleteColumnToolStripMenuItem.Text = "Delete Column"
        'Timer1
        Me.Timer1.Interval = 50
        'tsControl
        Me.tsControl.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPreview, Me.tsRetrieve, Me.tsDownload})
        Me.tsControl.Location = New System.Drawing.Point(0, 0)
        Me.tsControl.Name = "tsControl"
        Me.tsControl.Size = New System.Drawing.Size(776, 31)
        Me.tsControl.TabIndex = 38
        'tsPreview
        Me.tsPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPreview.Image = CType(resources.GetObject("tsPreview.Image"), System.Drawing.Image)
        Me.tsPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(28, 28)
        Me.tsPreview.ToolTipText = "Preview/Print"
        'tsRetrieve
        Me.tsRetrieve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRetrieve.Image = CType(resources.GetObject("tsRetrieve.Image"), System.Drawing.Image)
        Me.tsRetrieve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRetrieve.Name = "tsRetrieve"
        Me.tsRetrieve.Size = New System.Drawing.Size(28, 28)
        'tsDownload
        Me.tsDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDownload.Image = CType(resources.GetObject("tsDownload.Image"), System.Drawing.Image)
        Me.tsDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDownload.Name = "tsDownload"
        Me.tsDownload.Size = New System.Drawing.Size(28, 28)
        'Panel1
        Me.Panel1.Controls.Add(Me.gridControl)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(776, 619)
        Me.Panel1.TabIndex = 39
        'uctlprojectcontrol
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tsControl)
        Me.Name = "uctlprojectcontrol"
        Me.Size = New System.Drawing.Size(776, 650)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.tsControl.ResumeLayout(False)
        Me.tsControl.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
