''' <summary>
''' Splash screen that My.MyApplication shows while the main form loads: the program's title.
''' </summary>
Public NotInheritable Class splashForm
    Inherits System.Windows.Forms.Form

    Private lblTitle As New System.Windows.Forms.Label

    Public Sub New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Size = New System.Drawing.Size(400, 200)
        Me.BackColor = System.Drawing.Color.White
        lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        lblTitle.Font = New System.Drawing.Font("Arial", 20, System.Drawing.FontStyle.Bold)
        lblTitle.Text = App.gtxt_Title
        Me.Controls.Add(lblTitle)
    End Sub

End Class
