Imports System.Drawing.Drawing2D

''' <summary>
''' Something PERT paints on its canvas, in unscaled canvas coordinates.
''' </summary>
Public MustInherit Class Drawable
    Public ForeColor As Color
    Public LineWidth As Integer

    Public MustOverride Sub Draw(ByVal g As Graphics)
End Class

''' <summary>
''' The canvas content: a background colour and the drawables, painted in list order, so later
''' ones lie on top.
''' </summary>
Public Class DrawablePicture
    Public BackColor As Color
    Public Drawables As New List(Of Drawable)

    Public Sub New(ByVal backColor As Color)
        Me.BackColor = backColor
    End Sub

    Public Sub Add(ByVal d As Drawable)
        Drawables.Add(d)
    End Sub

    Public Sub SendToBack(ByVal d As Drawable)
        Drawables.Remove(d)
        Drawables.Insert(0, d)
    End Sub

    Public Sub Draw(ByVal g As Graphics)
        g.Clear(BackColor)
        For Each d As Drawable In Drawables
            d.Draw(g)
        Next
    End Sub
End Class

Public Class DrawableLine
    Inherits Drawable
    Public X1, Y1, X2, Y2 As Integer

    Public Sub New(ByVal foreColor As Color, ByVal lineWidth As Integer, ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer)
        Me.ForeColor = foreColor
        Me.LineWidth = lineWidth
        X1 = nX1 : Y1 = nY1 : X2 = nX2 : Y2 = nY2
    End Sub

    Public Overrides Sub Draw(ByVal g As Graphics)
        Using p As New Pen(ForeColor, LineWidth)
            g.DrawLine(p, X1, Y1, X2, Y2)
        End Using
    End Sub
End Class

''' <summary>
''' A filled box from (x1, y1) to (x2, y2) with its label centred inside, one line per row.
''' </summary>
Public Class DrawableRectangle
    Inherits Drawable
    Public FillColor As Color
    Public Bounds As Rectangle
    Public Label As String
    Private Shared m_Font As New Font(FontFamily.GenericSansSerif, 6)

    Public Sub New(ByVal foreColor As Color, ByVal fillColor As Color, ByVal lineWidth As Integer, ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer, ByVal szLabel As String)
        Me.ForeColor = foreColor
        Me.FillColor = fillColor
        Me.LineWidth = lineWidth
        Bounds = Rectangle.FromLTRB(Math.Min(nX1, nX2), Math.Min(nY1, nY2), Math.Max(nX1, nX2), Math.Max(nY1, nY2))
        Label = szLabel
    End Sub

    Protected Overridable Function Outline() As GraphicsPath
        Dim path As New GraphicsPath
        path.AddRectangle(Bounds)
        Return path
    End Function

    Public Overrides Sub Draw(ByVal g As Graphics)
        Using path As GraphicsPath = Outline(), b As New SolidBrush(FillColor), p As New Pen(ForeColor, LineWidth), f As New StringFormat
            g.FillPath(b, path)
            g.DrawPath(p, path)
            f.Alignment = StringAlignment.Center
            f.LineAlignment = StringAlignment.Center
            g.DrawString(Label, m_Font, Brushes.Black, New RectangleF(Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height), f)
        End Using
    End Sub
End Class

Public Class DrawableEllipse
    Inherits DrawableRectangle

    Public Sub New(ByVal foreColor As Color, ByVal fillColor As Color, ByVal lineWidth As Integer, ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer, ByVal szLabel As String)
        MyBase.New(foreColor, fillColor, lineWidth, nX1, nY1, nX2, nY2, szLabel)
    End Sub

    Protected Overrides Function Outline() As GraphicsPath
        Dim path As New GraphicsPath
        path.AddEllipse(Bounds)
        Return path
    End Function
End Class

''' <summary>
''' A five-pointed star filling the box.
''' </summary>
Public Class DrawableStar
    Inherits DrawableRectangle

    Public Sub New(ByVal foreColor As Color, ByVal fillColor As Color, ByVal lineWidth As Integer, ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer, ByVal szLabel As String)
        MyBase.New(foreColor, fillColor, lineWidth, nX1, nY1, nX2, nY2, szLabel)
    End Sub

    Protected Overrides Function Outline() As GraphicsPath
        Dim pts(9) As PointF
        For i As Integer = 0 To 9
            Dim r As Single = IIf(i Mod 2 = 0, 1.0F, 0.4F)
            Dim a As Double = -Math.PI / 2 + i * Math.PI / 5
            pts(i) = New PointF(Bounds.X + Bounds.Width / 2.0F * (1 + r * Math.Cos(a)), Bounds.Y + Bounds.Height / 2.0F * (1 + r * Math.Sin(a)))
        Next
        Dim path As New GraphicsPath
        path.AddPolygon(pts)
        Return path
    End Function
End Class
