Namespace jaltavan
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmSelectUser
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
            Me.lvUser = New System.Windows.Forms.ListView
            Me.chUserID = New System.Windows.Forms.ColumnHeader
            Me.chSurname = New System.Windows.Forms.ColumnHeader
            Me.chFirstname = New System.Windows.Forms.ColumnHeader
            Me.chCompany = New System.Windows.Forms.ColumnHeader
            Me.chDepartment = New System.Windows.Forms.ColumnHeader
            Me.chEmail = New System.Windows.Forms.ColumnHeader
            Me.pnButtons = New System.Windows.Forms.Panel
            Me.btOK = New System.Windows.Forms.Button
            Me.btCancel = New System.Windows.Forms.Button
            Me.pnButtons.SuspendLayout()
            Me.SuspendLayout()
            '
            'lvUser
            '
            Me.lvUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chUserID, Me.chSurname, Me.chFirstname, Me.chCompany, Me.chDepartment, Me.chEmail})
            Me.lvUser.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lvUser.FullRowSelect = True
            Me.lvUser.HideSelection = False
            Me.lvUser.MultiSelect = False
            Me.lvUser.Name = "lvUser"
            Me.lvUser.TabIndex = 0
            Me.lvUser.View = System.Windows.Forms.View.Details
            '
            'columns
            '
            Me.chUserID.Text = "User ID"
            Me.chUserID.Width = 90
            Me.chSurname.Text = "Surname"
            Me.chSurname.Width = 90
            Me.chFirstname.Text = "First Name"
            Me.chFirstname.Width = 90
            Me.chCompany.Text = "Company"
            Me.chCompany.Width = 90
            Me.chDepartment.Text = "Department"
            Me.chDepartment.Width = 90
            Me.chEmail.Text = "Email"
            Me.chEmail.Width = 120
            '
            'pnButtons
            '
            Me.pnButtons.Controls.Add(Me.btOK)
            Me.pnButtons.Controls.Add(Me.btCancel)
            Me.pnButtons.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnButtons.Name = "pnButtons"
            Me.pnButtons.Size = New System.Drawing.Size(584, 44)
            Me.pnButtons.TabIndex = 1
            '
            'btOK
            '
            Me.btOK.Location = New System.Drawing.Point(396, 9)
            Me.btOK.Name = "btOK"
            Me.btOK.Size = New System.Drawing.Size(84, 26)
            Me.btOK.TabIndex = 0
            Me.btOK.Text = "OK"
            '
            'btCancel
            '
            Me.btCancel.Location = New System.Drawing.Point(488, 9)
            Me.btCancel.Name = "btCancel"
            Me.btCancel.Size = New System.Drawing.Size(84, 26)
            Me.btCancel.TabIndex = 1
            Me.btCancel.Text = "Cancel"
            '
            'frmSelectUser
            '
            Me.AcceptButton = Me.btOK
            Me.CancelButton = Me.btCancel
            Me.ClientSize = New System.Drawing.Size(584, 321)
            Me.Controls.Add(Me.lvUser)
            Me.Controls.Add(Me.pnButtons)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmSelectUser"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Select User"
            Me.pnButtons.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents lvUser As System.Windows.Forms.ListView
        Friend WithEvents chUserID As System.Windows.Forms.ColumnHeader
        Friend WithEvents chSurname As System.Windows.Forms.ColumnHeader
        Friend WithEvents chFirstname As System.Windows.Forms.ColumnHeader
        Friend WithEvents chCompany As System.Windows.Forms.ColumnHeader
        Friend WithEvents chDepartment As System.Windows.Forms.ColumnHeader
        Friend WithEvents chEmail As System.Windows.Forms.ColumnHeader
        Friend WithEvents pnButtons As System.Windows.Forms.Panel
        Friend WithEvents btOK As System.Windows.Forms.Button
        Friend WithEvents btCancel As System.Windows.Forms.Button
    End Class
End Namespace
