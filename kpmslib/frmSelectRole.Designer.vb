Namespace jaltavan
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmSelectRole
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

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lvRole = New System.Windows.Forms.ListView
            Me.chRole = New System.Windows.Forms.ColumnHeader
            Me.pnButtons = New System.Windows.Forms.Panel
            Me.btOK = New System.Windows.Forms.Button
            Me.btCancel = New System.Windows.Forms.Button
            Me.pnButtons.SuspendLayout()
            Me.SuspendLayout()
            '
            'lvRole
            '
            Me.lvRole.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chRole})
            Me.lvRole.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lvRole.FullRowSelect = True
            Me.lvRole.HideSelection = False
            Me.lvRole.MultiSelect = False
            Me.lvRole.Name = "lvRole"
            Me.lvRole.TabIndex = 0
            Me.lvRole.View = System.Windows.Forms.View.Details
            '
            'columns
            '
            Me.chRole.Text = "Role"
            Me.chRole.Width = 300
            '
            'pnButtons
            '
            Me.pnButtons.Controls.Add(Me.btOK)
            Me.pnButtons.Controls.Add(Me.btCancel)
            Me.pnButtons.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnButtons.Name = "pnButtons"
            Me.pnButtons.Size = New System.Drawing.Size(344, 44)
            Me.pnButtons.TabIndex = 1
            '
            'btOK
            '
            Me.btOK.Location = New System.Drawing.Point(156, 9)
            Me.btOK.Name = "btOK"
            Me.btOK.Size = New System.Drawing.Size(84, 26)
            Me.btOK.TabIndex = 0
            Me.btOK.Text = "OK"
            '
            'btCancel
            '
            Me.btCancel.Location = New System.Drawing.Point(248, 9)
            Me.btCancel.Name = "btCancel"
            Me.btCancel.Size = New System.Drawing.Size(84, 26)
            Me.btCancel.TabIndex = 1
            Me.btCancel.Text = "Cancel"
            '
            'frmSelectRole
            '
            Me.AcceptButton = Me.btOK
            Me.CancelButton = Me.btCancel
            Me.ClientSize = New System.Drawing.Size(344, 281)
            Me.Controls.Add(Me.lvRole)
            Me.Controls.Add(Me.pnButtons)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmSelectRole"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Select Role"
            Me.pnButtons.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents lvRole As System.Windows.Forms.ListView
        Friend WithEvents chRole As System.Windows.Forms.ColumnHeader
        Friend WithEvents pnButtons As System.Windows.Forms.Panel
        Friend WithEvents btOK As System.Windows.Forms.Button
        Friend WithEvents btCancel As System.Windows.Forms.Button
    End Class
End Namespace
