<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddCostItem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents txtCostItem As System.Windows.Forms.TextBox
    Friend WithEvents lblCostItem As System.Windows.Forms.Label
    Friend WithEvents btSave As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddCostItem))
        Me.txtCostItem = New System.Windows.Forms.TextBox
        Me.lblCostItem = New System.Windows.Forms.Label
        Me.btSave = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.SuspendLayout()
        '
        'txtCostItem
        '
        Me.txtCostItem.Location = New System.Drawing.Point(104, 16)
        Me.txtCostItem.Name = "txtCostItem"
        Me.txtCostItem.Size = New System.Drawing.Size(192, 20)
        Me.txtCostItem.TabIndex = 0
        '
        'lblCostItem
        '
        Me.lblCostItem.Location = New System.Drawing.Point(8, 16)
        Me.lblCostItem.Name = "lblCostItem"
        Me.lblCostItem.Size = New System.Drawing.Size(96, 23)
        Me.lblCostItem.TabIndex = 1
        Me.lblCostItem.Text = "Cost Item Name:"
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(40, 56)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(88, 32)
        Me.btSave.TabIndex = 2
        Me.btSave.Text = "Save"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(176, 56)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(88, 32)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        '
        'frmAddCostItem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(308, 98)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.lblCostItem)
        Me.Controls.Add(Me.txtCostItem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddCostItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Cost Item"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
