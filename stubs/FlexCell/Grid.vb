' Stand-in for the outside FlexCell grid control, which can't be had. Written from the program's
' calls: a grid of text cells with fixed header rows and columns, where the parts keep their
' registers. This file holds the cells and the members the parts call; GridView.vb draws and
' edits, GridFiles.vb saves, loads, exports and prints.
Imports System.Globalization

Public Class Grid
    Inherits UserControl

    Public Class CellChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ' A handler that sets Text and Changed = True replaces what the cell shows and what
    ' Cell(r, c).Text returns.
    Public Class GetCellTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Text As String
        Public Property Changed As Boolean

        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal text As String)
            Me.Row = row
            Me.Col = col
            Me.Text = text
        End Sub
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle

        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal g As Graphics, ByVal bounds As Rectangle)
            Me.Row = row
            Me.Col = col
            Me.Graphics = g
            Me.Bounds = bounds
        End Sub
    End Class

    ' Raised when a cell's text changes, by the user's editing or by Cell(r, c).Text.
    Public Event CellChange(ByVal Sender As Object, ByVal e As CellChangeEventArgs)
    Public Event GetCellText(ByVal Sender As Object, ByVal e As GetCellTextEventArgs)
    Public Event OwnerDrawCell(ByVal Sender As Object, ByVal e As OwnerDrawCellEventArgs)

    Friend ReadOnly mRowList As New List(Of GridRow)
    Friend ReadOnly mColList As New List(Of GridColumn)
    Friend ReadOnly mMerges As New List(Of MergeArea)
    Friend mSelR1, mSelC1, mSelR2, mSelC2 As Integer
    Private mFixedRows As Integer = 1
    Private mFixedCols As Integer = 1
    Private mFrozenCols, mTopRow, mLeftCol As Integer
    Private mRowHeight As Integer = 20
    Private mAutoRedraw As Boolean = True
    Private mScrollBars As ScrollBarsEnum = ScrollBarsEnum.Both
    Private mFont As Font = New Font("Tahoma", 8)
    Private mCheckedImage, mUncheckedImage As Image
    Private ReadOnly mSelection As GridSelection
    Private ReadOnly mPageSetup As New GridPageSetup

    ' Looks, kept as set and used in drawing.
    Public Property AllowUserSort As Boolean
    Public Property BackColor1 As Color = SystemColors.Window
    Public Property BackColor2 As Color = SystemColors.Window
    Public Property BackColorActiveCellSel As Color = Color.Empty
    Public Property BackColorBkg As Color = SystemColors.AppWorkspace
    Public Property BackColorFixed As Color = SystemColors.Control
    Public Property BackColorFixedSel As Color = SystemColors.ControlDark
    Public Shadows Property BorderStyle As BorderStyleEnum = BorderStyleEnum.FixedSingle
    Public Property CellBorderColorFixed As Color = SystemColors.ControlDark
    ''' <summary>Blank placeholder art is kept as no image: the cell then draws its own check box.</summary>
    Public Property CheckedImage As Image
        Get
            Return mCheckedImage
        End Get
        Set(ByVal value As Image)
            mCheckedImage = If(IsBlank(value), Nothing, value)
        End Set
    End Property

    Public Property UncheckedImage As Image
        Get
            Return mUncheckedImage
        End Get
        Set(ByVal value As Image)
            mUncheckedImage = If(IsBlank(value), Nothing, value)
        End Set
    End Property
    Public Property DisplayFocusRect As Boolean = True
    Public Property DisplayRowNumber As Boolean
    Public Property DrawMode As DrawModeEnum
    Public Property ExtendLastCol As Boolean
    Public Property FixedRowColStyle As FixedRowColStyleEnum
    Public Property GridColor As Color = SystemColors.ControlDark
    Public Property NullText As String = ""

    Public Sub New()
        mSelection = New GridSelection(Me)
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        InitView()
        Cols = 5
        Rows = 10
        mColList(0).Width = 36
        SelectBlock(1, 1, 1, 1)
    End Sub

    Public Property Rows() As Integer
        Get
            Return mRowList.Count
        End Get
        Set(ByVal value As Integer)
            value = Math.Max(0, value)
            If value > mRowList.Count Then
                InsertRow(mRowList.Count, value - mRowList.Count)
            ElseIf value < mRowList.Count Then
                RemoveRows(value, mRowList.Count - value)
            End If
        End Set
    End Property

    Public Property Cols() As Integer
        Get
            Return mColList.Count
        End Get
        Set(ByVal value As Integer)
            value = Math.Max(0, value)
            If value > mColList.Count Then
                InsertCol(mColList.Count, value - mColList.Count)
            ElseIf value < mColList.Count Then
                RemoveCols(value, mColList.Count - value)
            End If
        End Set
    End Property

    Public Property FixedRows() As Integer
        Get
            Return mFixedRows
        End Get
        Set(ByVal value As Integer)
            mFixedRows = Math.Max(0, value)
            SelectBlock(mSelR1, mSelC1, mSelR1, mSelC1)
        End Set
    End Property

    Public Property FixedCols() As Integer
        Get
            Return mFixedCols
        End Get
        Set(ByVal value As Integer)
            mFixedCols = Math.Max(0, value)
            SelectBlock(mSelR1, mSelC1, mSelR1, mSelC1)
        End Set
    End Property

    ' Columns after the fixed ones that stay in view when the grid scrolls sideways.
    Public Property FrozenCols() As Integer
        Get
            Return mFrozenCols
        End Get
        Set(ByVal value As Integer)
            mFrozenCols = Math.Max(0, value)
            Redraw()
        End Set
    End Property

    ' First row shown below the fixed rows; never further down than the last rows fill the view.
    Public Property TopRow() As Integer
        Get
            Return Math.Max(mFixedRows, Math.Min(mTopRow, Rows - ScrollRowsFit(CellArea().Height)))
        End Get
        Set(ByVal value As Integer)
            mTopRow = value
            mTopRow = TopRow
            Redraw()
        End Set
    End Property

    ' First column shown after the fixed and frozen ones; never further right than the last
    ' columns fill the view.
    Public Property LeftCol() As Integer
        Get
            Return Math.Max(Math.Min(mFixedCols + mFrozenCols, Cols), Math.Min(mLeftCol, MaxLeftCol()))
        End Get
        Set(ByVal value As Integer)
            mLeftCol = value
            mLeftCol = LeftCol
            Redraw()
        End Set
    End Property

    Public Property DefaultRowHeight() As Integer
        Get
            Return mRowHeight
        End Get
        Set(ByVal value As Integer)
            mRowHeight = Math.Max(1, value)
            Redraw()
        End Set
    End Property

    Public Shadows Property DefaultFont() As Font
        Get
            Return mFont
        End Get
        Set(ByVal value As Font)
            If value IsNot Nothing Then mFont = value
            Redraw()
        End Set
    End Property

    Public Property ScrollBars() As ScrollBarsEnum
        Get
            Return mScrollBars
        End Get
        Set(ByVal value As ScrollBarsEnum)
            mScrollBars = value
            Redraw()
        End Set
    End Property

    ' While False the grid is not redrawn.
    Public Property AutoRedraw() As Boolean
        Get
            Return mAutoRedraw
        End Get
        Set(ByVal value As Boolean)
            mAutoRedraw = value
            Redraw()
        End Set
    End Property

    Public ReadOnly Property Cell(ByVal row As Integer, ByVal col As Integer) As GridCell
        Get
            Return New GridCell(Me, row, col)
        End Get
    End Property

    ' A column or row outside the grid is a loose one: what is set on it has no effect.
    Public ReadOnly Property Column(ByVal col As Integer) As GridColumn
        Get
            If col >= 0 AndAlso col < mColList.Count Then Return mColList(col)
            Return New GridColumn(Nothing)
        End Get
    End Property

    Public ReadOnly Property Row(ByVal r As Integer) As GridRow
        Get
            If r >= 0 AndAlso r < mRowList.Count Then Return mRowList(r)
            Return New GridRow
        End Get
    End Property

    Public ReadOnly Property ComboBox(ByVal col As Integer) As GridComboBox
        Get
            Dim c As GridColumn = Column(col)
            If c.Combo Is Nothing Then c.Combo = New GridComboBox
            Return c.Combo
        End Get
    End Property

    Public ReadOnly Property Range(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As GridRange
        Get
            Return New GridRange(Me, row1, col1, row2, col2)
        End Get
    End Property

    Public ReadOnly Property Selection() As GridSelection
        Get
            Return mSelection
        End Get
    End Property

    Public ReadOnly Property PageSetup() As GridPageSetup
        Get
            Return mPageSetup
        End Get
    End Property

    ' Inserts count empty rows before row (or after the last one when row = Rows).
    Public Sub InsertRow(ByVal row As Integer, ByVal count As Integer)
        row = Math.Max(0, Math.Min(row, mRowList.Count))
        For i As Integer = 1 To count
            Dim rw As New GridRow
            For c As Integer = 1 To mColList.Count
                rw.Cells.Add(New CellData)
            Next
            mRowList.Insert(row, rw)
        Next
        For Each m As MergeArea In mMerges
            If m.R1 >= row Then m.R1 += count
            If m.R2 >= row Then m.R2 += count
        Next
        Changed()
    End Sub

    Public Sub InsertCol(ByVal col As Integer, ByVal count As Integer)
        col = Math.Max(0, Math.Min(col, mColList.Count))
        For i As Integer = 1 To count
            mColList.Insert(col, New GridColumn(Me))
            For Each rw As GridRow In mRowList
                rw.Cells.Insert(col, New CellData)
            Next
        Next
        For Each m As MergeArea In mMerges
            If m.C1 >= col Then m.C1 += count
            If m.C2 >= col Then m.C2 += count
        Next
        Changed()
    End Sub

    Friend Sub RemoveRows(ByVal row As Integer, ByVal count As Integer)
        count = Math.Min(count, mRowList.Count - row)
        If count <= 0 Then Exit Sub
        mRowList.RemoveRange(row, count)
        mMerges.RemoveAll(Function(m) m.R2 >= row AndAlso m.R1 < row + count)
        For Each m As MergeArea In mMerges
            If m.R1 >= row Then
                m.R1 -= count
                m.R2 -= count
            End If
        Next
        Changed()
    End Sub

    Friend Sub RemoveCols(ByVal col As Integer, ByVal count As Integer)
        count = Math.Min(count, mColList.Count - col)
        If count <= 0 Then Exit Sub
        mColList.RemoveRange(col, count)
        For Each rw As GridRow In mRowList
            rw.Cells.RemoveRange(col, count)
        Next
        mMerges.RemoveAll(Function(m) m.C2 >= col AndAlso m.C1 < col + count)
        For Each m As MergeArea In mMerges
            If m.C1 >= col Then
                m.C1 -= count
                m.C2 -= count
            End If
        Next
        Changed()
    End Sub

    ' After a change of size: the pending edit is dropped and the selection kept inside the grid.
    Private Sub Changed()
        CancelEdit()
        SelectBlock(mSelR1, mSelC1, mSelR2, mSelC2)
    End Sub

    ' Sets the selection; the first corner becomes the current cell. Both stay off the fixed cells.
    Friend Sub SelectBlock(ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
        Dim rMin As Integer = Math.Min(mFixedRows, Math.Max(0, Rows - 1))
        Dim cMin As Integer = Math.Min(mFixedCols, Math.Max(0, Cols - 1))
        mSelR1 = Math.Max(rMin, Math.Min(r1, Rows - 1))
        mSelC1 = Math.Max(cMin, Math.Min(c1, Cols - 1))
        mSelR2 = Math.Max(rMin, Math.Min(r2, Rows - 1))
        mSelC2 = Math.Max(cMin, Math.Min(c2, Cols - 1))
        Redraw()
    End Sub

    Friend Function CellAt(ByVal r As Integer, ByVal c As Integer) As CellData
        If r < 0 OrElse r >= mRowList.Count OrElse c < 0 OrElse c >= mColList.Count Then Return Nothing
        Return mRowList(r).Cells(c)
    End Function

    Friend Function StoredText(ByVal r As Integer, ByVal c As Integer) As String
        Dim d As CellData = CellAt(r, c)
        Return If(d Is Nothing, "", d.Text)
    End Function

    ' What the cell shows: its text, unless a GetCellText handler replaces it.
    Friend Function ShownText(ByVal r As Integer, ByVal c As Integer) As String
        Dim d As CellData = CellAt(r, c)
        If d Is Nothing Then Return ""
        Dim e As New GetCellTextEventArgs(r, c, d.Text)
        RaiseEvent GetCellText(Me, e)
        If e.Changed Then Return If(e.Text, "")
        Return d.Text
    End Function

    Friend Sub SetCellText(ByVal r As Integer, ByVal c As Integer, ByVal value As String)
        Dim d As CellData = CellAt(r, c)
        If d Is Nothing Then Exit Sub
        value = If(value, "")
        If d.Text = value Then Exit Sub
        d.Text = value
        Redraw()
        RaiseEvent CellChange(Me, New CellChangeEventArgs(r, c))
    End Sub

    Friend Function CellMask(ByVal r As Integer, ByVal c As Integer) As MaskEnum
        Dim d As CellData = CellAt(r, c)
        If d IsNot Nothing AndAlso d.Mask.HasValue Then Return d.Mask.Value
        Return Column(c).Mask
    End Function

    Friend Function IsNumeric(ByVal r As Integer, ByVal c As Integer) As Boolean
        Return Column(c).CellType = CellTypeEnum.Number OrElse CellMask(r, c) <> MaskEnum.None
    End Function

    Friend Function IsLocked(ByVal r As Integer, ByVal c As Integer) As Boolean
        Dim d As CellData = CellAt(r, c)
        Return d Is Nothing OrElse d.Locked OrElse mRowList(r).Locked OrElse mColList(c).Locked
    End Function

    Friend Function MergeAt(ByVal r As Integer, ByVal c As Integer) As MergeArea
        For Each m As MergeArea In mMerges
            If m.Contains(r, c) Then Return m
        Next
        Return Nothing
    End Function

    ' The number a text stands for: 0 when it is none, and "45%" is 0.45.
    Friend Shared Function ToNumber(ByVal s As String) As Double
        s = If(s, "").Trim()
        Dim pct As Boolean = s.EndsWith("%")
        If pct Then s = s.TrimEnd("%"c).Trim()
        Dim d As Double
        If Not Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return 0
        If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return 0
        Return If(pct, d / 100, d)
    End Function
End Class
