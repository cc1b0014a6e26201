' Stand-in for the outside FlexCell grid control, which can't be had. Written from the program's
' calls: drawing, scrolling, selecting with mouse and keys, sorting by a header click, and the
' editors (text box, date picker, combo box, check-box toggle) that commit a cell's text.

Partial Public Class Grid
    Private Structure Span
        Public Index, Pos, Size As Integer
    End Structure

    Private mV As VScrollBar
    Private mH As HScrollBar
    Private mTxt As TextBox
    Private mDtp As DateTimePicker
    Private mCmb As System.Windows.Forms.ComboBox
    Private mEditor As Control
    Private mEditRow, mEditCol As Integer
    Private mEditStart As String
    Private mDragging, mScrolling As Boolean

    Private Sub InitView()
        mV = New VScrollBar With {.Visible = False}
        mH = New HScrollBar With {.Visible = False}
        mTxt = New TextBox With {.Visible = False, .BorderStyle = System.Windows.Forms.BorderStyle.None}
        mDtp = New DateTimePicker With {.Visible = False, .Format = DateTimePickerFormat.Short}
        mCmb = New System.Windows.Forms.ComboBox With {.Visible = False}
        AddHandler mV.ValueChanged, Sub() ScrollTo(mV.Value, mLeftCol)
        AddHandler mH.ValueChanged, Sub() ScrollTo(mTopRow, mH.Value)
        For Each ed As Control In New Control() {mTxt, mDtp, mCmb}
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            AddHandler ed.Leave, Sub(sender As Object, e As EventArgs) If sender Is mEditor Then CommitEdit()
        Next
        AddHandler mTxt.KeyPress, AddressOf Editor_KeyPress
        Controls.AddRange(New Control() {mV, mH, mTxt, mDtp, mCmb})
    End Sub

    Friend Sub Redraw()
        If Not mAutoRedraw OrElse mV Is Nothing Then Exit Sub
        UpdateScrollBars()
        Invalidate()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        Redraw()
    End Sub

    Private Sub ScrollTo(ByVal top As Integer, ByVal left As Integer)
        If mScrolling Then Exit Sub
        CommitEdit()
        mTopRow = top
        mLeftCol = left
        Redraw()
    End Sub

    ' The client area less the visible scroll bars.
    Private Function CellArea() As Rectangle
        Return New Rectangle(0, 0, ClientSize.Width - If(mV.Visible, mV.Width, 0), ClientSize.Height - If(mH.Visible, mH.Height, 0))
    End Function

    Private Function ScrollRowsFit(ByVal height As Integer) As Integer
        Return Math.Max(1, (height - Math.Min(mFixedRows, Rows) * mRowHeight) \ mRowHeight)
    End Function

    Private Function MaxLeftCol() As Integer
        Dim lead As Integer = Math.Min(mFixedCols + mFrozenCols, Cols)
        Dim room As Integer = CellArea().Width - mColList.Take(lead).Sum(Function(c) c.Width)
        Dim maxLeft As Integer = Cols - 1, used As Integer = If(Cols > 0, mColList(Cols - 1).Width, 0)
        Do While maxLeft > lead AndAlso used + mColList(maxLeft - 1).Width <= room
            maxLeft -= 1
            used += mColList(maxLeft).Width
        Loop
        Return maxLeft
    End Function

    Private Sub UpdateScrollBars()
        Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
        Dim lead As Integer = Math.Min(mFixedCols + mFrozenCols, Cols)
        Dim totalW As Integer = mColList.Sum(Function(c) c.Width)
        Dim needV, needH As Boolean
        For pass As Integer = 1 To 2
            Dim aw As Integer = w - If(needV, mV.Width, 0), ah As Integer = h - If(needH, mH.Height, 0)
            needV = (mScrollBars And ScrollBarsEnum.Vertical) <> 0 AndAlso Rows * mRowHeight > ah
            needH = (mScrollBars And 1) <> 0 AndAlso totalW > aw
        Next
        Dim fit As Integer = ScrollRowsFit(h - If(needH, mH.Height, 0))
        mScrolling = True
        mV.Visible = needV
        mH.Visible = needH
        mV.SetBounds(w - mV.Width, 0, mV.Width, h - If(needH, mH.Height, 0))
        mV.Minimum = mFixedRows
        mV.Maximum = Math.Max(mFixedRows, Rows - 1)
        mV.LargeChange = fit
        mV.Value = TopRow
        mH.SetBounds(0, h - mH.Height, w - If(needV, mV.Width, 0), mH.Height)
        mH.Minimum = lead
        mH.Maximum = Math.Max(lead, MaxLeftCol())
        mH.LargeChange = 1
        mH.Value = LeftCol
        mScrolling = False
    End Sub

    Private Function ViewRows(ByVal height As Integer) As List(Of Span)
        Dim list As New List(Of Span), y As Integer = 0
        For r As Integer = 0 To Math.Min(mFixedRows, Rows) - 1
            list.Add(New Span With {.Index = r, .Pos = y, .Size = mRowHeight})
            y += mRowHeight
        Next
        For r As Integer = TopRow To Rows - 1
            If y >= height Then Exit For
            list.Add(New Span With {.Index = r, .Pos = y, .Size = mRowHeight})
            y += mRowHeight
        Next
        Return list
    End Function

    Private Function ViewCols(ByVal width As Integer) As List(Of Span)
        Dim list As New List(Of Span), x As Integer = 0
        Dim lead As Integer = Math.Min(mFixedCols + mFrozenCols, Cols)
        For c As Integer = 0 To lead - 1
            list.Add(New Span With {.Index = c, .Pos = x, .Size = mColList(c).Width})
            x += mColList(c).Width
        Next
        For c As Integer = LeftCol To Cols - 1
            If x >= width Then Exit For
            list.Add(New Span With {.Index = c, .Pos = x, .Size = mColList(c).Width})
            x += mColList(c).Width
        Next
        If ExtendLastCol AndAlso list.Count > 0 AndAlso list(list.Count - 1).Index = Cols - 1 AndAlso x < width Then
            Dim s As Span = list(list.Count - 1)
            s.Size += width - x
            list(list.Count - 1) = s
        End If
        Return list
    End Function

    Private Function HitTest(ByVal x As Integer, ByVal y As Integer, ByRef r As Integer, ByRef c As Integer) As Boolean
        Dim area As Rectangle = CellArea()
        If Not area.Contains(x, y) Then Return False
        Dim rs As Span = ViewRows(area.Height).FirstOrDefault(Function(s) y >= s.Pos AndAlso y < s.Pos + s.Size)
        Dim cs As Span = ViewCols(area.Width).FirstOrDefault(Function(s) x >= s.Pos AndAlso x < s.Pos + s.Size)
        If rs.Size = 0 OrElse cs.Size = 0 Then Return False
        r = rs.Index
        c = cs.Index
        Return True
    End Function

    Private Function CellBounds(ByVal r As Integer, ByVal c As Integer) As Rectangle
        Dim area As Rectangle = CellArea()
        Dim rs As Span = ViewRows(area.Height).FirstOrDefault(Function(s) s.Index = r)
        Dim cs As Span = ViewCols(area.Width).FirstOrDefault(Function(s) s.Index = c)
        If rs.Size = 0 OrElse cs.Size = 0 Then Return Rectangle.Empty
        Return New Rectangle(cs.Pos, rs.Pos, cs.Size, rs.Size)
    End Function

    Private Sub EnsureVisible(ByVal r As Integer, ByVal c As Integer)
        Dim area As Rectangle = CellArea()
        If r >= mFixedRows Then
            Dim fit As Integer = ScrollRowsFit(area.Height)
            If r < TopRow Then mTopRow = r
            If r >= TopRow + fit Then mTopRow = r - fit + 1
        End If
        If c >= mFixedCols + mFrozenCols Then
            If c < LeftCol Then mLeftCol = c
            Do While LeftCol < c
                Dim cs As Span = ViewCols(area.Width).FirstOrDefault(Function(s) s.Index = c)
                If cs.Size > 0 AndAlso cs.Pos + cs.Size <= area.Width Then Exit Do
                Dim before As Integer = LeftCol
                mLeftCol = before + 1
                If LeftCol = before Then Exit Do
            Loop
        End If
        Redraw()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.Clear(BackColorBkg)
        Dim area As Rectangle = CellArea()
        Dim vr As List(Of Span) = ViewRows(area.Height), vc As List(Of Span) = ViewCols(area.Width)
        g.SetClip(area)
        For ri As Integer = 0 To vr.Count - 1
            For ci As Integer = 0 To vc.Count - 1
                Dim r As Integer = vr(ri).Index, c As Integer = vc(ci).Index
                Dim rect As New Rectangle(vc(ci).Pos, vr(ri).Pos, vc(ci).Size, vr(ri).Size)
                Dim m As MergeArea = MergeAt(r, c)
                If m IsNot Nothing Then
                    ' A merged block is drawn once, from its first cell in view.
                    If ri > 0 AndAlso m.Contains(vr(ri - 1).Index, c) Then Continue For
                    If ci > 0 AndAlso m.Contains(r, vc(ci - 1).Index) Then Continue For
                    For k As Integer = ri + 1 To vr.Count - 1
                        If Not m.Contains(vr(k).Index, c) Then Exit For
                        rect.Height += vr(k).Size
                    Next
                    For k As Integer = ci + 1 To vc.Count - 1
                        If Not m.Contains(r, vc(k).Index) Then Exit For
                        rect.Width += vc(k).Size
                    Next
                    r = m.R1
                    c = m.C1
                End If
                DrawCell(g, r, c, rect)
            Next
        Next
        g.ResetClip()
        Select Case BorderStyle
            Case BorderStyleEnum.None
            Case BorderStyleEnum.Fixed3D
                ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            Case Else
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Select
    End Sub

    ''' <summary>True for an image with no visible pixel, such as blank placeholder art.</summary>
    Private Shared Function IsBlank(ByVal img As Image) As Boolean
        Dim bmp As Bitmap = TryCast(img, Bitmap)
        If bmp Is Nothing Then Return False
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).A > 0 Then Return False
            Next
        Next
        Return True
    End Function

    Private Sub DrawCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rect As Rectangle)
        Dim d As CellData = CellAt(r, c)
        Dim fixedCell As Boolean = r < mFixedRows OrElse c < mFixedCols
        Dim current As Boolean = r = mSelR1 AndAlso c = mSelC1
        Dim inRows As Boolean = r >= Selection.FirstRow AndAlso r <= Selection.LastRow
        Dim inCols As Boolean = c >= Selection.FirstCol AndAlso c <= Selection.LastCol
        Dim back As Color
        If fixedCell Then
            back = If((r < mFixedRows AndAlso inCols) OrElse (c < mFixedCols AndAlso inRows), BackColorFixedSel, BackColorFixed)
        ElseIf current AndAlso Not BackColorActiveCellSel.IsEmpty Then
            back = BackColorActiveCellSel
        ElseIf inRows AndAlso inCols AndAlso Not current Then
            back = Color.FromArgb(196, 216, 240)
        ElseIf Not d.BackColor.IsEmpty Then
            back = d.BackColor
        Else
            back = If((r - mFixedRows) Mod 2 = 0, BackColor1, BackColor2)
        End If
        Using b As New SolidBrush(back)
            g.FillRectangle(b, rect)
        End Using
        If Not fixedCell AndAlso DrawMode = DrawModeEnum.DrawOwner Then
            RaiseEvent OwnerDrawCell(Me, New OwnerDrawCellEventArgs(r, c, g, rect))
        End If
        Dim text As String = ShownText(r, c)
        If fixedCell AndAlso c = 0 AndAlso r >= mFixedRows AndAlso DisplayRowNumber AndAlso text = "" Then text = r.ToString()
        If Not fixedCell AndAlso Column(c).CellType = CellTypeEnum.CheckBox Then
            Dim img As Image = If(text = "1", CheckedImage, UncheckedImage)
            If img IsNot Nothing Then
                g.DrawImage(img, rect.X + (rect.Width - img.Width) \ 2, rect.Y + (rect.Height - img.Height) \ 2, img.Width, img.Height)
            Else
                Dim box As New Rectangle(rect.X + (rect.Width - 13) \ 2, rect.Y + (rect.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(g, box, If(text = "1", ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            End If
        ElseIf text <> "" Then
            Using sf As New StringFormat
                sf.LineAlignment = StringAlignment.Center
                sf.Alignment = If(fixedCell OrElse Column(c).Alignment <> AlignmentEnum.LeftMiddle, StringAlignment.Center, StringAlignment.Near)
                sf.Trimming = StringTrimming.EllipsisCharacter
                If Not d.WrapText Then sf.FormatFlags = StringFormatFlags.NoWrap
                g.DrawString(text, mFont, Brushes.Black, Rectangle.Inflate(rect, -2, 0), sf)
            End Using
        End If
        Using p As New Pen(If(fixedCell, CellBorderColorFixed, GridColor))
            g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
            g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
        End Using
        If current AndAlso Not fixedCell AndAlso DisplayFocusRect AndAlso Focused Then
            ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rect, -1, -1))
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Focus()
        CommitEdit()
        Dim r, c As Integer
        If Not HitTest(e.X, e.Y, r, c) Then Exit Sub
        Dim dataCell As Boolean = r >= mFixedRows AndAlso c >= mFixedCols
        If e.Button = MouseButtons.Right Then
            Dim inSel As Boolean = r >= Selection.FirstRow AndAlso r <= Selection.LastRow AndAlso c >= Selection.FirstCol AndAlso c <= Selection.LastCol
            If dataCell AndAlso Not inSel Then SelectBlock(r, c, r, c)
        ElseIf e.Button = MouseButtons.Left Then
            If r < mFixedRows AndAlso c >= mFixedCols Then
                If AllowUserSort AndAlso mColList(c).UserSortIndicator <> SortIndicatorEnum.None Then SortRows(c)
                SelectBlock(mFixedRows, c, Rows - 1, c)
            ElseIf c < mFixedCols AndAlso r >= mFixedRows Then
                SelectBlock(r, mFixedCols, r, Cols - 1)
            ElseIf dataCell Then
                If (ModifierKeys And Keys.Shift) <> 0 Then
                    SelectBlock(mSelR1, mSelC1, r, c)
                Else
                    SelectBlock(r, c, r, c)
                    If Column(c).CellType = CellTypeEnum.CheckBox Then BeginEdit(Nothing)
                End If
                mDragging = True
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim r, c As Integer
        If mDragging AndAlso e.Button = MouseButtons.Left AndAlso HitTest(e.X, e.Y, r, c) Then
            If r <> mSelR2 OrElse c <> mSelC2 Then SelectBlock(mSelR1, mSelC1, r, c)
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        mDragging = False
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        Dim r, c As Integer
        If HitTest(e.X, e.Y, r, c) AndAlso r = mSelR1 AndAlso c = mSelC1 AndAlso Column(c).CellType <> CellTypeEnum.CheckBox Then BeginEdit(Nothing)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        ScrollTo(Math.Max(mFixedRows, Math.Min(TopRow - e.Delta \ 40, Rows - 1)), mLeftCol)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    ' Arrows and paging move the current cell (Shift stretches the selection); Enter or F2 edits.
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Dim r As Integer = If(e.Shift, mSelR2, mSelR1), c As Integer = If(e.Shift, mSelC2, mSelC1)
        Dim page As Integer = ScrollRowsFit(CellArea().Height)
        Select Case e.KeyCode
            Case Keys.Up : r -= 1
            Case Keys.Down : r += 1
            Case Keys.Left : c -= 1
            Case Keys.Right : c += 1
            Case Keys.PageUp : r -= page
            Case Keys.PageDown : r += page
            Case Keys.Home : c = mFixedCols
            Case Keys.End : c = Cols - 1
            Case Keys.Enter, Keys.F2
                BeginEdit(Nothing)
                Exit Sub
            Case Else
                Exit Sub
        End Select
        r = Math.Max(mFixedRows, Math.Min(r, Rows - 1))
        c = Math.Max(mFixedCols, Math.Min(c, Cols - 1))
        If e.Shift Then SelectBlock(mSelR1, mSelC1, r, c) Else SelectBlock(r, c, r, c)
        EnsureVisible(r, c)
        e.Handled = True
    End Sub

    ' A typed character starts editing with it; a space ticks a check box.
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If Char.IsControl(e.KeyChar) Then Exit Sub
        Select Case Column(mSelC1).CellType
            Case CellTypeEnum.CheckBox
                If e.KeyChar = " "c Then BeginEdit(Nothing)
            Case CellTypeEnum.Calendar
                BeginEdit(Nothing)
            Case Else
                BeginEdit(e.KeyChar.ToString())
        End Select
        e.Handled = True
    End Sub

    ' Puts the editor of the cell's type over the current cell. A check box is toggled at once
    ' between "1" and "0". Fixed and locked cells are not edited.
    Private Sub BeginEdit(ByVal typed As String)
        Dim r As Integer = mSelR1, c As Integer = mSelC1
        If r < mFixedRows OrElse c < mFixedCols OrElse IsLocked(r, c) Then Exit Sub
        Dim stored As String = StoredText(r, c)
        Dim ed As Control
        Select Case Column(c).CellType
            Case CellTypeEnum.CheckBox
                SetCellText(r, c, If(stored = "1", "0", "1"))
                Exit Sub
            Case CellTypeEnum.Calendar
                Dim dt As Date
                mDtp.Value = If(Date.TryParse(stored, dt), dt, Date.Today)
                ed = mDtp
            Case CellTypeEnum.ComboBox
                Dim combo As GridComboBox = mColList(c).Combo
                mCmb.Items.Clear()
                If combo IsNot Nothing Then
                    For Each item As Object In combo.Items
                        mCmb.Items.Add(item)
                    Next
                End If
                mCmb.Font = If(combo IsNot Nothing AndAlso combo.DropDownFont IsNot Nothing, combo.DropDownFont, mFont)
                mCmb.Text = If(typed, stored)
                ed = mCmb
            Case Else
                mTxt.Font = mFont
                mTxt.Text = If(typed, stored)
                ed = mTxt
        End Select
        If ed IsNot mCmb Then ed.Font = mFont
        EnsureVisible(r, c)
        ed.Bounds = CellBounds(r, c)
        mEditor = ed
        mEditRow = r
        mEditCol = c
        mEditStart = If(typed Is Nothing, EditorText(ed), stored)
        ed.Visible = True
        ed.Focus()
        If ed Is mTxt Then mTxt.SelectionStart = mTxt.TextLength
    End Sub

    Private Function EditorText(ByVal ed As Control) As String
        If ed Is mDtp Then Return mDtp.Value.ToShortDateString()
        Return ed.Text
    End Function

    ' Writes the editor's text to the cell, which raises CellChange when the text differs. A
    ' number cell keeps its old text when the new one is not a number.
    Friend Sub CommitEdit()
        If mEditor Is Nothing Then Exit Sub
        Dim ed As Control = mEditor
        mEditor = Nothing
        Dim text As String = EditorText(ed)
        ed.Visible = False
        If text = mEditStart Then Exit Sub
        If IsNumeric(mEditRow, mEditCol) AndAlso text.Trim() <> "" Then
            Dim d As Double
            If Not Double.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Exit Sub
            text = Math.Round(d, Math.Max(0, Math.Min(15, mColList(mEditCol).DecimalLength))).ToString()
        End If
        SetCellText(mEditRow, mEditCol, text)
    End Sub

    Friend Sub CancelEdit()
        If mEditor Is Nothing Then Exit Sub
        Dim ed As Control = mEditor
        mEditor = Nothing
        ed.Visible = False
    End Sub

    Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            CommitEdit()
        ElseIf e.KeyCode = Keys.Escape Then
            CancelEdit()
        Else
            Exit Sub
        End If
        e.Handled = True
        e.SuppressKeyPress = True
        Focus()
    End Sub

    ' Number cells take digits, signs and separators only.
    Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not IsNumeric(mEditRow, mEditCol) OrElse Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Exit Sub
        If ".,-+".IndexOf(e.KeyChar) < 0 Then e.Handled = True
    End Sub

    ' Sorts the rows below the fixed ones by the column's shown text, numbers by value and empty
    ' cells last; each click on the same header reverses the order.
    Private Sub SortRows(ByVal c As Integer)
        Dim first As Integer = mFixedRows, n As Integer = Rows - mFixedRows
        If n < 2 Then Exit Sub
        Dim desc As Boolean = mColList(c).SortDescending
        mColList(c).SortDescending = Not desc
        Dim texts As List(Of String) = Enumerable.Range(first, n).Select(Function(r) ShownText(r, c)).ToList()
        Dim order As List(Of Integer) = Enumerable.Range(0, n).OrderBy(Function(i) i, Comparer(Of Integer).Create(
            Function(a, b)
                Dim x As String = texts(a), y As String = texts(b)
                If x = "" OrElse y = "" Then Return If(x = "", 1, 0) - If(y = "", 1, 0)
                Dim dx, dy As Double, result As Integer
                If Double.TryParse(x, dx) AndAlso Double.TryParse(y, dy) Then
                    result = dx.CompareTo(dy)
                Else
                    result = String.Compare(x, y, StringComparison.CurrentCultureIgnoreCase)
                End If
                Return If(desc, -result, result)
            End Function)).ToList()
        Dim sorted As List(Of GridRow) = order.Select(Function(i) mRowList(first + i)).ToList()
        mRowList.RemoveRange(first, n)
        mRowList.InsertRange(first, sorted)
        Redraw()
    End Sub
End Class
