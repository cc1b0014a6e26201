' Stand-in for the outside tip window Balloon.NET.BalloonHelp, which can't be had. Written from the
' program's calls in 004_jaltavancp, 013_jaltavanwbs2 and 016_jaltavan: a small borderless window
' under a control with an icon, a bold caption, the content and a close box. It closes (and so is
' disposed, which raises Disposed) on its timeout, when it or the control's form is deactivated,
' or on its close box.

Namespace Balloon.NET

    Public Class BalloonHelp
        Inherits Form

        Private Const TimeoutMs As Integer = 5000
        Private Const Pad As Integer = 6
        Private Const ContentWidth As Integer = 240
        Private Const CloseSize As Integer = 14

        Private WithEvents tmrTimeout As New Timer()
        Private WithEvents m_frmHost As Form
        Private m_rcCaption As Rectangle
        Private m_rcContent As Rectangle

        Public Property Caption As String = ""
        Public Property Content As String = ""
        Public Property ShowCloseButton As Boolean
        Public Property EnableTimeout As Boolean = True
        Public Property CloseOnDeactivate As Boolean = True

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            BackColor = SystemColors.Info
            ForeColor = SystemColors.InfoText
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            tmrTimeout.Interval = TimeoutMs
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Shows the balloon just below the middle of ctl, kept inside the screen.
        ''' </summary>
        Public Sub ShowBalloon(ByVal ctl As Control)
            Dim nTextLeft As Integer = Pad + 16 + Pad
            Using fntCaption As New Font(Font, FontStyle.Bold), g As Graphics = CreateGraphics()
                Dim szCaption As Size = Size.Ceiling(g.MeasureString(Caption, fntCaption, ContentWidth))
                Dim szContent As Size = Size.Ceiling(g.MeasureString(Content, Font, ContentWidth))
                m_rcCaption = New Rectangle(nTextLeft, Pad, Math.Max(szCaption.Width, 16), Math.Max(szCaption.Height, 16))
                m_rcContent = New Rectangle(nTextLeft, m_rcCaption.Bottom + Pad, szContent.Width, szContent.Height)
            End Using
            Dim nWidth As Integer = Math.Max(m_rcCaption.Right + Pad + CloseSize, m_rcContent.Right) + Pad
            ClientSize = New Size(nWidth, m_rcContent.Bottom + Pad)

            Dim pt As Point = ctl.PointToScreen(New Point(ctl.Width \ 2, ctl.Height))
            Dim rcWork As Rectangle = Screen.FromControl(ctl).WorkingArea
            Location = New Point(Math.Max(rcWork.Left, Math.Min(pt.X, rcWork.Right - Width)), _
                                 Math.Max(rcWork.Top, Math.Min(pt.Y, rcWork.Bottom - Height)))
            m_frmHost = ctl.FindForm()
            Show()
            If EnableTimeout Then tmrTimeout.Start()
        End Sub

        Private ReadOnly Property CloseRectangle As Rectangle
            Get
                Return New Rectangle(ClientSize.Width - Pad - CloseSize, Pad, CloseSize, CloseSize)
            End Get
        End Property

        Private Sub tmrTimeout_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrTimeout.Tick
            Close()
        End Sub

        Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
            MyBase.OnDeactivate(e)
            If CloseOnDeactivate Then Close()
        End Sub

        Private Sub m_frmHost_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles m_frmHost.Deactivate
            If CloseOnDeactivate Then Close()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If ShowCloseButton AndAlso CloseRectangle.Contains(e.Location) Then Close()
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            tmrTimeout.Stop()
            m_frmHost = Nothing
            MyBase.OnFormClosed(e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            g.DrawRectangle(SystemPens.WindowFrame, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            If Icon IsNot Nothing Then g.DrawIcon(Icon, New Rectangle(Pad, Pad, 16, 16))
            Using fntCaption As New Font(Font, FontStyle.Bold), br As New SolidBrush(ForeColor)
                g.DrawString(Caption, fntCaption, br, m_rcCaption)
                g.DrawString(Content, Font, br, m_rcContent)
            End Using
            If ShowCloseButton Then ControlPaint.DrawCaptionButton(g, CloseRectangle, CaptionButton.Close, ButtonState.Flat)
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmrTimeout.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
