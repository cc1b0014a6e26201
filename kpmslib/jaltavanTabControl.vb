Namespace jaltavanTabControl

    ''' <summary>
    ''' A TabControl that paints itself, with myBackColor behind the tabs (Transparent shows the
    ''' parent's color).
    ''' </summary>
    Public Class jaltavanTabControl
        Inherits TabControl

        Private m_myBackColor As Color = SystemColors.Control

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property myBackColor As Color
            Get
                Return m_myBackColor
            End Get
            Set(ByVal value As Color)
                m_myBackColor = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim back As Color = m_myBackColor
            If back.A = 0 AndAlso Parent IsNot Nothing Then back = Parent.BackColor
            e.Graphics.Clear(back)
            If TabCount = 0 Then Exit Sub

            Dim page As Rectangle = DisplayRectangle
            page.Inflate(1, 1)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, page)
            For i As Integer = 0 To TabCount - 1
                Dim tab As Rectangle = GetTabRect(i)
                Dim image As Image = Nothing
                If ImageList IsNot Nothing AndAlso TabPages(i).ImageIndex >= 0 AndAlso TabPages(i).ImageIndex < ImageList.Images.Count Then
                    image = ImageList.Images(TabPages(i).ImageIndex)
                End If
                Using brush As New SolidBrush(If(i = SelectedIndex, TabPages(i).BackColor, SystemColors.Control))
                    e.Graphics.FillRectangle(brush, tab)
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, tab)
                If image IsNot Nothing Then
                    e.Graphics.DrawImage(image, tab.Left + 3, tab.Top + (tab.Height - image.Height) \ 2)
                    tab = New Rectangle(tab.Left + image.Width + 3, tab.Top, tab.Width - image.Width - 3, tab.Height)
                End If
                TextRenderer.DrawText(e.Graphics, TabPages(i).Text, Font, tab, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

    End Class

End Namespace
