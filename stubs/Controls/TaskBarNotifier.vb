' Stand-in for the outside pop-up component TaskBarNotifier, which can't be had. Written from the
' program's calls in 016_jaltavan (frmMainForm): a borderless topmost window that rises at the
' screen's lower right corner, stays, and sinks again, timed by the three times given to Show. It
' draws the background and close bitmaps, the title and the text, and raises TitleClick and
' TextClick when they are clicked.
Imports System.Drawing.Drawing2D

Public Class TaskBarNotifier
    Inherits Form

    Private Enum NotifierState
        Hidden
        Appearing
        Visible
        Disappearing
    End Enum

    Private Const TimerStep As Integer = 10

    Private WithEvents tmrAnimate As New Timer()
    Private m_state As NotifierState = NotifierState.Hidden
    Private m_bmpBackground As Bitmap
    Private m_bmpClose As Bitmap
    Private m_ptClose As Point
    Private m_szTitle As String = ""
    Private m_szText As String = ""
    Private m_nShow As Integer
    Private m_nStay As Integer
    Private m_nHide As Integer
    Private m_nPhaseStart As Integer
    Private m_nPhaseHeight As Integer
    Private m_nBottom As Integer
    Private m_bMouseOver As Boolean
    Private m_bOverTitle As Boolean
    Private m_bOverText As Boolean
    Private m_bOverClose As Boolean

    Public Event TitleClick As EventHandler
    Public Event TextClick As EventHandler

    Public Property TitleRectangle As Rectangle
    Public Property TextRectangle As Rectangle
    Public Property NormalTitleColor As Color = Color.Black
    Public Property HoverTitleColor As Color = Color.Black
    Public Property NormalContentColor As Color = Color.Black
    Public Property HoverContentColor As Color = Color.Black
    Public Property CloseButtonClickEnabled As Boolean = True
    Public Property TitleClickEnabled As Boolean
    Public Property TextClickEnabled As Boolean = True
    Public Property DrawTextFocusRect As Boolean
    Public Property KeepVisibleOnMouseOver As Boolean = True
    Public Property ReShowOnMouseOver As Boolean

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.Manual
        Size = New Size(200, 100)
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        tmrAnimate.Interval = TimerStep
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The window takes the bitmap's size and shape: pixels of clrTransparent are left out.
    ''' </summary>
    Public Sub SetBackgroundBitmap(ByVal bmp As Image, ByVal clrTransparent As Color)
        m_bmpBackground = New Bitmap(bmp)
        Dim rgn As Region = RegionOf(m_bmpBackground, clrTransparent)
        m_bmpBackground.MakeTransparent(clrTransparent)
        Size = m_bmpBackground.Size
        If rgn IsNot Nothing Then Region = rgn
    End Sub

    Public Sub SetCloseBitmap(ByVal bmp As Image, ByVal clrTransparent As Color, ByVal ptPosition As Point)
        m_bmpClose = New Bitmap(bmp)
        m_bmpClose.MakeTransparent(clrTransparent)
        m_ptClose = ptPosition
    End Sub

    ''' <summary>
    ''' Shows szTitle and szText: the window rises for nShow ms, stays nStay ms and sinks for nHide
    ''' ms. Called again while shown, it takes the new texts and stays its full time again.
    ''' </summary>
    Public Overloads Sub Show(ByVal szTitle As String, ByVal szText As String, ByVal nShow As Integer, ByVal nStay As Integer, ByVal nHide As Integer)
        m_szTitle = szTitle
        m_szText = szText
        m_nShow = Math.Max(1, nShow)
        m_nStay = nStay
        m_nHide = Math.Max(1, nHide)
        Select Case m_state
            Case NotifierState.Hidden
                Dim rcWork As Rectangle = Screen.PrimaryScreen.WorkingArea
                m_nBottom = rcWork.Bottom
                SetBounds(rcWork.Right - FullSize.Width, m_nBottom - 1, FullSize.Width, 1)
                EnterState(NotifierState.Appearing)
                MyBase.Show()
                tmrAnimate.Start()
            Case NotifierState.Visible, NotifierState.Disappearing
                EnterState(NotifierState.Appearing)
        End Select
        Invalidate()
    End Sub

    Private ReadOnly Property FullSize As Size
        Get
            If m_bmpBackground Is Nothing Then Return New Size(200, 100)
            Return m_bmpBackground.Size
        End Get
    End Property

    Private ReadOnly Property CloseRectangle As Rectangle
        Get
            If m_bmpClose Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(m_ptClose, m_bmpClose.Size)
        End Get
    End Property

    Private Sub EnterState(ByVal state As NotifierState)
        m_state = state
        m_nPhaseStart = Environment.TickCount
        m_nPhaseHeight = Height
    End Sub

    ''' <summary>
    ''' Sets the height, keeping the window's bottom on the work area's bottom.
    ''' </summary>
    Private Sub SetHeight(ByVal nHeight As Integer)
        SetBounds(Left, m_nBottom - nHeight, Width, nHeight)
    End Sub

    Private Sub tmrAnimate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnimate.Tick
        Dim nFull As Integer = FullSize.Height
        Dim nElapsed As Integer = Environment.TickCount - m_nPhaseStart
        Select Case m_state
            Case NotifierState.Appearing
                Dim nHeight As Integer = m_nPhaseHeight + CInt(CLng(nFull) * nElapsed \ m_nShow)
                If nHeight < nFull Then
                    SetHeight(nHeight)
                Else
                    SetHeight(nFull)
                    EnterState(NotifierState.Visible)
                End If
            Case NotifierState.Visible
                If KeepVisibleOnMouseOver AndAlso m_bMouseOver Then
                    EnterState(NotifierState.Visible)
                ElseIf nElapsed >= m_nStay Then
                    EnterState(NotifierState.Disappearing)
                End If
            Case NotifierState.Disappearing
                Dim nHeight As Integer = m_nPhaseHeight - CInt(CLng(nFull) * nElapsed \ m_nHide)
                If ReShowOnMouseOver AndAlso m_bMouseOver Then
                    EnterState(NotifierState.Appearing)
                ElseIf nHeight > 0 Then
                    SetHeight(nHeight)
                Else
                    HideNow()
                End If
        End Select
    End Sub

    Private Sub HideNow()
        tmrAnimate.Stop()
        m_state = NotifierState.Hidden
        m_bMouseOver = False
        MyBase.Hide()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        m_bMouseOver = True
        Dim bTitle As Boolean = TitleRectangle.Contains(e.Location)
        Dim bText As Boolean = TextRectangle.Contains(e.Location)
        Dim bClose As Boolean = CloseRectangle.Contains(e.Location)
        If bTitle <> m_bOverTitle OrElse bText <> m_bOverText OrElse bClose <> m_bOverClose Then
            m_bOverTitle = bTitle
            m_bOverText = bText
            m_bOverClose = bClose
            Cursor = If((bTitle AndAlso TitleClickEnabled) OrElse (bText AndAlso TextClickEnabled) OrElse _
                        (bClose AndAlso CloseButtonClickEnabled), Cursors.Hand, Cursors.Default)
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        m_bMouseOver = False
        m_bOverTitle = False
        m_bOverText = False
        m_bOverClose = False
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button <> MouseButtons.Left Then Return
        If CloseButtonClickEnabled AndAlso CloseRectangle.Contains(e.Location) Then
            HideNow()
        ElseIf TitleClickEnabled AndAlso TitleRectangle.Contains(e.Location) Then
            RaiseEvent TitleClick(Me, EventArgs.Empty)
        ElseIf TextClickEnabled AndAlso TextRectangle.Contains(e.Location) Then
            RaiseEvent TextClick(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.Clear(BackColor)
        If m_bmpBackground IsNot Nothing Then g.DrawImage(m_bmpBackground, 0, 0, m_bmpBackground.Width, m_bmpBackground.Height)
        If m_bmpClose IsNot Nothing Then g.DrawImage(m_bmpClose, CloseRectangle)
        Using fntTitle As New Font(Font, FontStyle.Bold), _
              brTitle As New SolidBrush(If(m_bOverTitle, HoverTitleColor, NormalTitleColor)), _
              brText As New SolidBrush(If(m_bOverText, HoverContentColor, NormalContentColor)), _
              sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            g.DrawString(m_szTitle, fntTitle, brTitle, TitleRectangle, sf)
            g.DrawString(m_szText, Font, brText, TextRectangle, sf)
        End Using
        If DrawTextFocusRect AndAlso m_bOverText Then ControlPaint.DrawFocusRectangle(g, TextRectangle)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' The area of bmp without the pixels of clrTransparent, or Nothing if every pixel is that colour.
    ''' </summary>
    Private Shared Function RegionOf(ByVal bmp As Bitmap, ByVal clrTransparent As Color) As Region
        Dim nKey As Integer = clrTransparent.ToArgb()
        Dim path As New GraphicsPath()
        Dim bAny As Boolean = False
        For y As Integer = 0 To bmp.Height - 1
            Dim x As Integer = 0
            Do While x < bmp.Width
                If bmp.GetPixel(x, y).ToArgb() = nKey Then
                    x += 1
                Else
                    Dim x0 As Integer = x
                    Do While x < bmp.Width AndAlso bmp.GetPixel(x, y).ToArgb() <> nKey
                        x += 1
                    Loop
                    path.AddRectangle(New Rectangle(x0, y, x - x0, 1))
                    bAny = True
                End If
            Loop
        Next
        If Not bAny Then Return Nothing
        Return New Region(path)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then tmrAnimate.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
