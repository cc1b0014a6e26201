<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRole
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents CollapsibleGroupBox1 As Indigo.CollapsibleGroupBox
    Friend WithEvents gdAccessControl As FlexCell.Grid
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents btSave As jaltavan.SkinControls.SkinButton
    Friend WithEvents lblRole As System.Windows.Forms.Label
    Friend WithEvents txtRole As System.Windows.Forms.TextBox
    Friend WithEvents btRetreiveRole As jaltavan.SkinControls.SkinButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRole))
        Me.CollapsibleGroupBox1 = New Indigo.CollapsibleGroupBox
        Me.txtRole = New System.Windows.Forms.TextBox
        Me.gdAccessControl = New FlexCell.Grid
        Me.lblRole = New System.Windows.Forms.Label
        Me.btRetreiveRole = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.btSave = New jaltavan.SkinControls.SkinButton
        Me.CollapsibleGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CollapsibleGroupBox1
        '
        Me.CollapsibleGroupBox1.Controls.Add(Me.txtRole)
        Me.CollapsibleGroupBox1.Controls.Add(Me.gdAccessControl)
        Me.CollapsibleGroupBox1.Controls.Add(Me.lblRole)
        Me.CollapsibleGroupBox1.Controls.Add(Me.btRetreiveRole)
        Me.CollapsibleGroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.CollapsibleGroupBox1.Name = "CollapsibleGroupBox1"
        Me.CollapsibleGroupBox1.Size = New System.Drawing.Size(488, 504)
        Me.CollapsibleGroupBox1.TabIndex = 2
        Me.CollapsibleGroupBox1.TabStop = False
        Me.CollapsibleGroupBox1.Text = "Access Control"
        '
        'txtRole
        '
        Me.txtRole.Location = New System.Drawing.Point(64, 24)
        Me.txtRole.Name = "txtRole"
        Me.txtRole.Size = New System.Drawing.Size(200, 20)
        Me.txtRole.TabIndex = 17
        '
        'gdAccessControl
        '
        Me.gdAccessControl.CheckedImage = CType(resources.GetObject("gdAccessControl.CheckedImage"), System.Drawing.Bitmap)
        Me.gdAccessControl.Cols = 5
        Me.gdAccessControl.Location = New System.Drawing.Point(16, 56)
        Me.gdAccessControl.Name = "gdAccessControl"
        Me.gdAccessControl.Rows = 13
        Me.gdAccessControl.Size = New System.Drawing.Size(464, 440)
        Me.gdAccessControl.TabIndex = 16
        Me.gdAccessControl.UncheckedImage = CType(resources.GetObject("gdAccessControl.UncheckedImage"), System.Drawing.Bitmap)
        '
        'lblRole
        '
        Me.lblRole.Location = New System.Drawing.Point(24, 24)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.Size = New System.Drawing.Size(40, 23)
        Me.lblRole.TabIndex = 14
        Me.lblRole.Text = "Role"
        '
        'btRetreiveRole
        '
        Me.btRetreiveRole.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.btRetreiveRole.Image = CType(resources.GetObject("btRetreiveRole.Image"), System.Drawing.Image)
        Me.btRetreiveRole.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btRetreiveRole.Location = New System.Drawing.Point(272, 24)
        Me.btRetreiveRole.Name = "btRetreiveRole"
        Me.btRetreiveRole.Size = New System.Drawing.Size(24, 23)
        Me.btRetreiveRole.TabIndex = 4
        '
        'btCancel
        '
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.Location = New System.Drawing.Point(416, 520)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(72, 24)
        Me.btCancel.TabIndex = 5
        '
        'btSave
        '
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.Location = New System.Drawing.Point(320, 520)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(72, 24)
        Me.btSave.TabIndex = 4
        '
        'frmRole
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(506, 551)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.CollapsibleGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRole"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Role Define"
        Me.CollapsibleGroupBox1.ResumeLayout(False)
        Me.CollapsibleGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
