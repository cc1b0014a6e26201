' Stand-in for the outside panel library jaltavan.UIComponents (XPPanelGroup, XPPanel, ImageSet),
' which can't be had. Written from the program's calls in 016_jaltavan (main form and logon form):
' captioned panels that collapse and expand, stacked in a group. The look settings are kept as
' plain properties and drawn simply.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace jaltavan.UIComponents

    Public Enum CornerType
        Top
    End Enum

    Public Enum XPPanelState
        Expand
        Collapse
    End Enum

    Public Enum XPPanelStyle
        Custom
    End Enum

    ''' <summary>
    ''' The two colours of a gradient.
    ''' </summary>
    Public Class GradientColor
        Public Property Start As Color
        Public Property [End] As Color

        Friend Sub Fill(ByVal g As Graphics, ByVal rc As Rectangle, ByVal mode As LinearGradientMode)
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Return
            Using br As New LinearGradientBrush(rc, Start, [End], mode)
                g.FillRectangle(br, rc)
            End Using
        End Sub
    End Class

    Public Class TextColor
        Public Property Foreground As Color
    End Class

    ''' <summary>
    ''' Which images of an ImageSet show the normal, highlighted and pressed looks.
    ''' </summary>
    Public Class ImageItem
        Public Property ImageSet As ImageSet
        Public Property Normal As Integer
        Public Property Highlight As Integer
        Public Property Pressed As Integer
    End Class

    ''' <summary>
    ''' A list of images drawn at one size, with an optional colour left out.
    ''' </summary>
    Public Class ImageSet
        Public ReadOnly Property Images As New List(Of Image)
        Public Property Size As Size = New Size(16, 16)
        Public Property TransparentColor As Color = Color.Empty

        ''' <summary>
        ''' Draws image nIndex into rc; an index outside the list draws nothing.
        ''' </summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal nIndex As Integer, ByVal rc As Rectangle)
            If nIndex < 0 OrElse nIndex >= Images.Count OrElse Images(nIndex) Is Nothing Then Return
            Dim img As Image = Images(nIndex)
            Using attr As New ImageAttributes()
                If Not TransparentColor.IsEmpty Then attr.SetColorKey(TransparentColor, TransparentColor)
                g.DrawImage(img, rc, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attr)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A panel with a caption bar. Clicking the caption, or setting PanelState, folds the panel to
    ''' its caption or opens it to its full height again.
    ''' </summary>
    Public Class XPPanel
        Inherits Control

        Private Const CaptionHeight As Integer = 25

        Private m_nExpandedHeight As Integer
        Private m_state As XPPanelState = XPPanelState.Expand
        Private m_bHover As Boolean
        Private m_bPressed As Boolean

        Public Property Caption As String = ""
        Public Property CaptionCornerType As CornerType
        Public ReadOnly Property CaptionGradient As New GradientColor
        Public Property CaptionGradientMode As LinearGradientMode
        Public Property CaptionUnderline As Color
        Public ReadOnly Property CollapsedGlyphs As New ImageItem
        Public ReadOnly Property ExpandedGlyphs As New ImageItem
        Public ReadOnly Property ImageItems As New ImageItem
        Public ReadOnly Property PanelGradient As New GradientColor
        Public Property PanelGradientMode As LinearGradientMode
        Public ReadOnly Property TextColors As New TextColor
        Public ReadOnly Property TextHighlightColors As New TextColor
        Public Property HorzAlignment As StringAlignment = StringAlignment.Near
        Public Property VertAlignment As StringAlignment = StringAlignment.Center
        Public Property AnimationRate As Integer
        Public Property XPPanelStyle As XPPanelStyle

        ''' <summary>
        ''' nExpandedHeight is the height of the open panel.
        ''' </summary>
        Public Sub New(ByVal nExpandedHeight As Integer)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or _
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.ResizeRedraw, True)
            m_nExpandedHeight = nExpandedHeight
            Size = New Size(200, nExpandedHeight)
        End Sub

        Public Property PanelState As XPPanelState
            Get
                Return m_state
            End Get
            Set(ByVal value As XPPanelState)
                If value = m_state Then Return
                m_state = value
                If value = XPPanelState.Collapse Then
                    Height = CaptionHeight
                Else
                    Height = m_nExpandedHeight
                End If
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            ' While open, a new height is the height to open to.
            If m_state = XPPanelState.Expand Then m_nExpandedHeight = Height
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim bHover As Boolean = e.Y < CaptionHeight
            If bHover <> m_bHover Then
                m_bHover = bHover
                Cursor = If(bHover, Cursors.Hand, Cursors.Default)
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            m_bHover = False
            m_bPressed = False
            Cursor = Cursors.Default
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left AndAlso e.Y < CaptionHeight Then
                m_bPressed = True
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If m_bPressed AndAlso e.Y >= 0 AndAlso e.Y < CaptionHeight Then
                PanelState = If(m_state = XPPanelState.Expand, XPPanelState.Collapse, XPPanelState.Expand)
            End If
            m_bPressed = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim rcCaption As New Rectangle(0, 0, Width, Math.Min(CaptionHeight, Height))
            PanelGradient.Fill(g, New Rectangle(0, CaptionHeight, Width, Height - CaptionHeight), PanelGradientMode)
            CaptionGradient.Fill(g, rcCaption, CaptionGradientMode)
            Using pen As New Pen(CaptionUnderline)
                g.DrawLine(pen, 0, CaptionHeight - 1, Width, CaptionHeight - 1)
            End Using

            ' The panel's image on the left, the state glyph on the right, the caption between.
            Dim nLeft As Integer = 4
            If ImageItems.ImageSet IsNot Nothing Then
                ImageItems.ImageSet.Draw(g, PickImage(ImageItems), New Rectangle(2, 2, CaptionHeight - 4, CaptionHeight - 4))
                nLeft = CaptionHeight + 2
            End If
            Dim nRight As Integer = Width - 4
            Dim glyphs As ImageItem = If(m_state = XPPanelState.Collapse, CollapsedGlyphs, ExpandedGlyphs)
            If glyphs.ImageSet IsNot Nothing Then
                Dim sz As Size = glyphs.ImageSet.Size
                nRight = Width - sz.Width - 4
                glyphs.ImageSet.Draw(g, PickImage(glyphs), New Rectangle(nRight, (CaptionHeight - sz.Height) \ 2, sz.Width, sz.Height))
            End If

            Dim clr As Color = If(m_bHover, TextHighlightColors.Foreground, TextColors.Foreground)
            If clr.IsEmpty Then clr = ForeColor
            If Not Enabled Then clr = SystemColors.GrayText
            Using br As New SolidBrush(clr), sf As New StringFormat()
                sf.Alignment = HorzAlignment
                sf.LineAlignment = VertAlignment
                sf.Trimming = StringTrimming.EllipsisCharacter
                sf.FormatFlags = StringFormatFlags.NoWrap
                g.DrawString(Caption, Font, br, New RectangleF(nLeft, 0, Math.Max(0, nRight - nLeft), CaptionHeight), sf)
            End Using
            MyBase.OnPaint(e)
        End Sub

        Private Function PickImage(ByVal item As ImageItem) As Integer
            If m_bPressed Then Return item.Pressed
            If m_bHover Then Return item.Highlight
            Return item.Normal
        End Function
    End Class

    ''' <summary>
    ''' Stacks its panels one under the other, the last added at the top, and stacks them again
    ''' whenever a panel changes its height.
    ''' </summary>
    Public Class XPPanelGroup
        Inherits Panel
        Implements ISupportInitialize

        Private Const PanelMargin As Integer = 8

        Private m_bInit As Boolean
        Private m_bStacking As Boolean

        Public ReadOnly Property PanelGradient As New GradientColor

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_bInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_bInit = False
            StackPanels()
        End Sub

        ''' <summary>
        ''' Moves the panel at index nFrom of Controls to index nTo and stacks again.
        ''' </summary>
        Public Sub MovePanel(ByVal nFrom As Integer, ByVal nTo As Integer)
            Controls.SetChildIndex(Controls(nFrom), nTo)
            StackPanels()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            AddHandler e.Control.Resize, AddressOf Panel_Resize
            StackPanels()
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            RemoveHandler e.Control.Resize, AddressOf Panel_Resize
            StackPanels()
        End Sub

        Private Sub Panel_Resize(ByVal sender As Object, ByVal e As EventArgs)
            StackPanels()
        End Sub

        Private Sub StackPanels()
            If m_bInit OrElse m_bStacking Then Return
            m_bStacking = True
            Dim y As Integer = PanelMargin + AutoScrollPosition.Y
            For i As Integer = Controls.Count - 1 To 0 Step -1
                Controls(i).Top = y
                y += Controls(i).Height + PanelMargin
            Next
            m_bStacking = False
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            PanelGradient.Fill(e.Graphics, ClientRectangle, LinearGradientMode.Vertical)
        End Sub
    End Class

End Namespace
