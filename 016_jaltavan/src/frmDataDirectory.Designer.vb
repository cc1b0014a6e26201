<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataDirectory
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataDirectory))
        Me.btCancel = New jaltavan.SkinControls.SkinButton()
        Me.btConfirm = New jaltavan.SkinControls.SkinButton()
        Me.txtDataDirectory = New System.Windows.Forms.TextBox()
        Me.lblSelectedFolder = New System.Windows.Forms.Label()
        Me.btBrowse = New jaltavan.SkinControls.SkinButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(382, 61)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(88, 28)
        Me.btCancel.TabIndex = 18
        Me.btCancel.Text = "Cancel"
        '
        'btConfirm
        '
        Me.btConfirm.Location = New System.Drawing.Point(276, 61)
        Me.btConfirm.Name = "btConfirm"
        Me.btConfirm.Size = New System.Drawing.Size(88, 28)
        Me.btConfirm.TabIndex = 17
        Me.btConfirm.Text = "Confirm"
        '
        'txtDataDirectory
        '
        Me.txtDataDirectory.Location = New System.Drawing.Point(99, 16)
        Me.txtDataDirectory.Name = "txtDataDirectory"
        Me.txtDataDirectory.Size = New System.Drawing.Size(277, 20)
        Me.txtDataDirectory.TabIndex = 19
        '
        'lblSelectedFolder
        '
        Me.lblSelectedFolder.AutoSize = True
        Me.lblSelectedFolder.Location = New System.Drawing.Point(12, 20)
        Me.lblSelectedFolder.Name = "lblSelectedFolder"
        Me.lblSelectedFolder.Size = New System.Drawing.Size(81, 13)
        Me.lblSelectedFolder.TabIndex = 23
        Me.lblSelectedFolder.Text = "Selected Folder"
        '
        'btBrowse
        '
        Me.btBrowse.Location = New System.Drawing.Point(382, 12)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(88, 28)
        Me.btBrowse.TabIndex = 24
        Me.btBrowse.Text = "Browse"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmDataDirectory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 99)
        Me.Controls.Add(Me.btBrowse)
        Me.Controls.Add(Me.lblSelectedFolder)
        Me.Controls.Add(Me.txtDataDirectory)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btConfirm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataDirectory"
        Me.Text = "Change Data Directory"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents btConfirm As jaltavan.SkinControls.SkinButton
    Friend WithEvents txtDataDirectory As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectedFolder As System.Windows.Forms.Label
    Friend WithEvents btBrowse As jaltavan.SkinControls.SkinButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
