' Stand-in for the outside helper MinimizeToTray.clsMinToTray, which can't be had. Written from the
' program's one call in 016_jaltavan (frmMainForm.Construction.vb): when the form is minimized it leaves the
' task bar for a tray icon; a double click on the icon brings it back.

Namespace MinimizeToTray

    Public Class clsMinToTray
        Private WithEvents m_frm As Form
        Private WithEvents m_notifyIcon As New NotifyIcon()

        Public Sub New(ByVal frm As Form, ByVal szTitle As String, ByVal ico As Icon)
            m_frm = frm
            m_notifyIcon.Text = szTitle
            m_notifyIcon.Icon = ico
        End Sub

        Private Sub m_frm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles m_frm.Resize
            If m_frm.WindowState = FormWindowState.Minimized Then
                m_notifyIcon.Visible = True
                m_frm.Hide()
            End If
        End Sub

        Private Sub m_notifyIcon_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles m_notifyIcon.DoubleClick
            m_frm.Show()
            m_frm.WindowState = FormWindowState.Normal
            m_frm.Activate()
            m_notifyIcon.Visible = False
        End Sub

        Private Sub m_frm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles m_frm.Disposed
            m_notifyIcon.Dispose()
        End Sub
    End Class

End Namespace
