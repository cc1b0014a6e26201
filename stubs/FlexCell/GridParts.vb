' Stand-in for the outside FlexCell grid control, which can't be had. Written from the program's
' calls: the objects that Grid.Cell, Column, Row, Range, Selection, ComboBox and PageSetup hand
' back, with only the members the parts use.

' What one cell holds. Text is the stored text; the other fields are the cell's own settings.
Friend Class CellData
    Public Text As String = ""
    Public Locked As Boolean
    Public BackColor As Color = Color.Empty
    Public Mask As MaskEnum?
    Public WrapText As Boolean

    Public Sub ClearFormat()
        BackColor = Color.Empty
        Mask = Nothing
        WrapText = False
    End Sub
End Class

Friend Class MergeArea
    Public R1, C1, R2, C2 As Integer

    Public Function Contains(ByVal r As Integer, ByVal c As Integer) As Boolean
        Return r >= R1 AndAlso r <= R2 AndAlso c >= C1 AndAlso c <= C2
    End Function
End Class

' Cell(r, c): reads and writes go to the grid, so Text gives what the grid shows (GetCellText
' included). A cell outside the grid reads as empty and ignores writes.
Public Class GridCell
    Private ReadOnly mGrid As Grid
    Private ReadOnly mRow, mCol As Integer

    Friend Sub New(ByVal grid As Grid, ByVal row As Integer, ByVal col As Integer)
        mGrid = grid
        mRow = row
        mCol = col
    End Sub

    Public Property Text() As String
        Get
            Return mGrid.ShownText(mRow, mCol)
        End Get
        Set(ByVal value As String)
            mGrid.SetCellText(mRow, mCol, value)
        End Set
    End Property

    Public ReadOnly Property LongValue() As Long
        Get
            Return CLng(Grid.ToNumber(Text))
        End Get
    End Property

    Public ReadOnly Property SingleValue() As Single
        Get
            Return CSng(Grid.ToNumber(Text))
        End Get
    End Property

    Public Property Mask() As MaskEnum
        Get
            Return mGrid.CellMask(mRow, mCol)
        End Get
        Set(ByVal value As MaskEnum)
            Dim d As CellData = mGrid.CellAt(mRow, mCol)
            If d IsNot Nothing Then d.Mask = value
        End Set
    End Property

    Public Property WrapText() As Boolean
        Get
            Dim d As CellData = mGrid.CellAt(mRow, mCol)
            Return d IsNot Nothing AndAlso d.WrapText
        End Get
        Set(ByVal value As Boolean)
            Dim d As CellData = mGrid.CellAt(mRow, mCol)
            If d IsNot Nothing Then d.WrapText = value
            mGrid.Redraw()
        End Set
    End Property

    Public Sub Refresh()
        mGrid.Redraw()
    End Sub
End Class

' Column(c): its settings move with the column when columns are inserted or deleted.
Public Class GridColumn
    Friend mGrid As Grid
    Private mWidth As Integer = 72
    Friend Combo As GridComboBox
    Friend SortDescending As Boolean

    Public Property CellType As CellTypeEnum
    Public Property Locked As Boolean
    Public Property Mask As MaskEnum
    Public Property DecimalLength As Integer
    Public Property Alignment As AlignmentEnum
    Public Property UserSortIndicator As SortIndicatorEnum

    Friend Sub New(ByVal grid As Grid)
        mGrid = grid
    End Sub

    Public Property Width() As Integer
        Get
            Return mWidth
        End Get
        Set(ByVal value As Integer)
            mWidth = Math.Max(0, value)
            If mGrid IsNot Nothing Then mGrid.Redraw()
        End Set
    End Property
End Class

' Row(r): a row's lock and its cells.
Public Class GridRow
    Public Property Locked As Boolean
    Friend ReadOnly Cells As New List(Of CellData)
End Class

' ComboBox(c): the choices of a combo-box column.
Public Class GridComboBox
    Private ReadOnly mList As New ListBox

    Public ReadOnly Property Items() As ListBox.ObjectCollection
        Get
            Return mList.Items
        End Get
    End Property

    Public Property DropDownFont As Font
End Class

Public Class GridPageSetup
    Public Property Landscape As Boolean
    Public Property PrintFixedRow As Boolean = True
    Public Property PrintFixedColumn As Boolean
    Public Property PrintGridLines As Boolean = True
End Class

' Range(r1, c1, r2, c2): the block from the first corner to the second, cut to the grid.
Public Class GridRange
    Private ReadOnly mGrid As Grid
    Private ReadOnly mR1, mC1, mR2, mC2 As Integer

    Friend Sub New(ByVal grid As Grid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
        mGrid = grid
        mR1 = Math.Max(0, r1)
        mR2 = Math.Min(grid.Rows - 1, r2)
        mC1 = Math.Max(0, c1)
        mC2 = Math.Min(grid.Cols - 1, c2)
    End Sub

    Private Sub ForEachCell(ByVal act As Action(Of CellData))
        For r As Integer = mR1 To mR2
            For c As Integer = mC1 To mC2
                act(mGrid.CellAt(r, c))
            Next
        Next
        mGrid.Redraw()
    End Sub

    Public Property Locked() As Boolean
        Get
            Dim d As CellData = mGrid.CellAt(mR1, mC1)
            Return d IsNot Nothing AndAlso d.Locked
        End Get
        Set(ByVal value As Boolean)
            ForEachCell(Sub(d) d.Locked = value)
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Dim d As CellData = mGrid.CellAt(mR1, mC1)
            Return If(d Is Nothing, Color.Empty, d.BackColor)
        End Get
        Set(ByVal value As Color)
            ForEachCell(Sub(d) d.BackColor = value)
        End Set
    End Property

    ' Text and the cells' own settings go; locks and merges stay.
    Public Sub ClearAll()
        ForEachCell(Sub(d)
                        d.Text = ""
                        d.ClearFormat()
                    End Sub)
    End Sub

    Public Sub ClearText()
        ForEachCell(Sub(d) d.Text = "")
    End Sub

    ' The block is drawn as one cell showing its top-left text; merges it overlaps are undone.
    Public Sub Merge()
        If mR2 < mR1 OrElse mC2 < mC1 Then Exit Sub
        mGrid.mMerges.RemoveAll(Function(m) m.R1 <= mR2 AndAlso m.R2 >= mR1 AndAlso m.C1 <= mC2 AndAlso m.C2 >= mC1)
        mGrid.mMerges.Add(New MergeArea With {.R1 = mR1, .C1 = mC1, .R2 = mR2, .C2 = mC2})
        mGrid.Redraw()
    End Sub
End Class

' Selection: the block the user selected, its first cell being the current cell.
Public Class GridSelection
    Private ReadOnly mGrid As Grid

    Friend Sub New(ByVal grid As Grid)
        mGrid = grid
    End Sub

    Public ReadOnly Property FirstRow() As Integer
        Get
            Return Math.Min(mGrid.mSelR1, mGrid.mSelR2)
        End Get
    End Property

    Public ReadOnly Property LastRow() As Integer
        Get
            Return Math.Max(mGrid.mSelR1, mGrid.mSelR2)
        End Get
    End Property

    Public ReadOnly Property FirstCol() As Integer
        Get
            Return Math.Min(mGrid.mSelC1, mGrid.mSelC2)
        End Get
    End Property

    Public ReadOnly Property LastCol() As Integer
        Get
            Return Math.Max(mGrid.mSelC1, mGrid.mSelC2)
        End Get
    End Property

    ' The selected columns take the cell type.
    Public WriteOnly Property CellType() As CellTypeEnum
        Set(ByVal value As CellTypeEnum)
            For c As Integer = FirstCol To LastCol
                mGrid.Column(c).CellType = value
            Next
        End Set
    End Property

    ' As many rows (columns) as are selected go in before the first selected one; the selection
    ' then covers the new ones.
    Public Sub InsertRows()
        mGrid.InsertRow(Math.Max(FirstRow, mGrid.FixedRows), LastRow - FirstRow + 1)
    End Sub

    Public Sub InsertCols()
        mGrid.InsertCol(Math.Max(FirstCol, mGrid.FixedCols), LastCol - FirstCol + 1)
    End Sub

    Public Sub DeleteByRow()
        Dim at As Integer = Math.Max(FirstRow, mGrid.FixedRows)
        If LastRow >= at Then mGrid.RemoveRows(at, LastRow - at + 1)
    End Sub

    Public Sub DeleteByCol()
        Dim at As Integer = Math.Max(FirstCol, mGrid.FixedCols)
        If LastCol >= at Then mGrid.RemoveCols(at, LastCol - at + 1)
    End Sub
End Class
