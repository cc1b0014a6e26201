' Stand-in for the outside control OSProgress.OSProgressBar, which can't be had. Written from the
' program's calls in 016_jaltavan (RegistrationForm): a row of boxes in which one, the indicator,
' is filled; with AutoProgress on, a timer moves the indicator on by itself.

Namespace OSProgress

    Public Class OSProgressBar
        Inherits Control

        Public Enum OSProgressTypeConstants
            osType_Dots
        End Enum

        Public Enum OSProgressBoxStyleConstants
            osBox_Rectangle
        End Enum

        Private WithEvents tmrProgress As New Timer()
        Private m_nPosition As Integer

        Public Property ProgressType As OSProgressTypeConstants
        Public Property ProgressBoxStyle As OSProgressBoxStyleConstants
        Public Property IndicatorColor As Color = Color.SteelBlue
        Public Property PointImage As Image
        Public Property ShowBorder As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            tmrProgress.Interval = 150
        End Sub

        ''' <summary>
        ''' The box that holds the indicator, counted from 0 at the left.
        ''' </summary>
        Public Property Position As Integer
            Get
                Return m_nPosition
            End Get
            Set(ByVal value As Integer)
                m_nPosition = value
                Invalidate()
            End Set
        End Property

        Public Property AutoProgress As Boolean
            Get
                Return tmrProgress.Enabled
            End Get
            Set(ByVal value As Boolean)
                tmrProgress.Enabled = value
            End Set
        End Property

        Private Sub tmrProgress_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrProgress.Tick
            Position = (m_nPosition + 1) Mod BoxCount
        End Sub

        Private ReadOnly Property BoxSize As Integer
            Get
                Return Math.Max(2, Height - 6)
            End Get
        End Property

        Private ReadOnly Property BoxCount As Integer
            Get
                Return Math.Max(1, (Width - 4) \ (BoxSize + 3))
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            If ShowBorder Then g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            For i As Integer = 0 To BoxCount - 1
                Dim rc As New Rectangle(3 + i * (BoxSize + 3), 3, BoxSize, BoxSize)
                If i = m_nPosition Mod BoxCount Then
                    If PointImage IsNot Nothing Then
                        g.DrawImage(PointImage, rc)
                    Else
                        Using br As New SolidBrush(IndicatorColor)
                            g.FillRectangle(br, rc)
                        End Using
                    End If
                End If
                g.DrawRectangle(SystemPens.ControlDark, rc)
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmrProgress.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
