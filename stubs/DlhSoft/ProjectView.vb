' Stand-in for the outside project-management library, which can't be had. Written from the
' program's calls: the ProjectView control, a task grid beside a Gantt chart of the same rows,
' with file open and save, print preview, page setup and the schedule and resources editors.
' The toolbar and editing flags the program sets are kept as plain properties.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports DlhSoft.ProjectManagement.Framework

Namespace DlhSoft.ProjectManagement.ControlLibrary

    ''' <summary>The unit of the chart's time scale; the program names each unit three ways.</summary>
    Public Enum ScaleType
        Week = 0
        Month = 1
        Quarter = 2
        Year = 3
        ByWeek = 0
        ByMonth = 1
        ByQuarter = 2
        ByYear = 3
        EveryWeek = 0
        EveryMonth = 1
        EveryQuarter = 2
        EveryYear = 3
    End Enum

    Public Class ProjectView
        Inherits UserControl

        Private Shared ReadOnly Titles() As String = {"#", "WBS", "Name", "Start", "Finish", "Duration", "Milestone", "Work",
            "Completed Work", "Remaining Work", "% Complete", "Status", "Priority", "Start Constraint", "Finish Constraint",
            "Cost", "Predecessors", "Assignments", "Notes"}
        Private Shared ReadOnly Widths() As Integer = {30, 50, 170, 80, 80, 60, 60, 60, 70, 70, 60, 80, 50, 80, 80, 70, 70, 120, 120}
        ' Name, Start, Finish, Duration, % Complete and Notes can be edited in the grid.
        Private Shared ReadOnly Editable() As Integer = {2, 3, 4, 5, 10, 18}

        Private ReadOnly components As New System.ComponentModel.Container()
        Private ReadOnly _grid As New System.Windows.Forms.DataGridView()
        Private ReadOnly _chart As GanttSurface
        Private ReadOnly _scroll As New HScrollBar()
        Private ReadOnly _split As New SplitContainer()
        Private ReadOnly _rowMenu As New ContextMenuStrip()
        Private ReadOnly _boldFont As Font
        Private WithEvents _watch As Timer
        Private WithEvents _print As New PrintDocument()
        Private _project As New Project()
        Private _shown As Project
        Private _shownVersion As Integer
        Private _filling As Boolean
        Private _splitSet As Boolean
        Private _initialDate As Date = Date.MinValue
        Private _currentDate As Date = Date.Today
        Private _scale As ScaleType = ScaleType.Week
        Private _dayWidth As Single = 20
        Private _allowEdit As Boolean = True
        Private _printRow As Integer
        Private _menuRow As Integer
        Private _dragTask As Task
        Private _dragX As Integer

        Public Property FileName As String = ""
        Public Property AllowEditForm As Boolean = True
        Public Property AllowGanttChartTaskDrag As Boolean = True
        Public Property ToolStripVisible As Boolean = True
        Public Property EditPanelToolStripButtonsVisible As Boolean = True
        Public Property FindToolStripButtonVisible As Boolean = True
        Public Property LevelResourcesToolStripButtonVisible As Boolean = True
        Public Property PrintToolStripButtonVisible As Boolean = True
        Public Property SplitRemainingWorkToolStripButtonVisible As Boolean = True
        Public Property UseDataGridViewColumnHeaderContextMenu As Boolean = True
        Public Property UseDataGridViewRowHeaderContextMenu As Boolean = True
        Public Property StandardTaskPen As Pen = New Pen(Color.SteelBlue)
        Public Property StandardTaskBrush As Brush = New SolidBrush(Color.LightSteelBlue)

        Public Sub New()
            _boldFont = New Font(Font, FontStyle.Bold)
            _chart = New GanttSurface(Me) With {.Dock = DockStyle.Fill}
            With _grid
                .Dock = DockStyle.Fill
                .BackgroundColor = SystemColors.Window
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .RowHeadersWidth = 24
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .ColumnHeadersHeight = 40
                .RowTemplate.Height = 22
                For c As Integer = 0 To Titles.Length - 1
                    Dim col As New DataGridViewTextBoxColumn() With {.Name = "col" & c, .HeaderText = Titles(c), .Width = Widths(c),
                        .SortMode = DataGridViewColumnSortMode.NotSortable, .ReadOnly = Array.IndexOf(Editable, c) < 0}
                    .Columns.Add(col)
                Next
            End With
            For Each item As String In {"Insert Task", "Delete Task", "Indent", "Outdent"}
                _rowMenu.Items.Add(item)
            Next
            _split.Dock = DockStyle.Fill
            _split.Panel1.Controls.Add(_grid)
            _split.Panel2.Controls.Add(_chart)
            _split.Panel2.Controls.Add(_scroll)
            _scroll.Dock = DockStyle.Bottom
            Controls.Add(_split)
            _watch = New Timer(components) With {.Interval = 300}
            AddHandler _grid.Scroll, Sub() _chart.Invalidate()
            AddHandler _grid.CurrentCellChanged, Sub() _chart.Invalidate()
            AddHandler _grid.CellEndEdit, AddressOf Grid_CellEndEdit
            AddHandler _grid.MouseUp, AddressOf Grid_MouseUp
            AddHandler _rowMenu.ItemClicked, AddressOf RowMenu_ItemClicked
            AddHandler _scroll.ValueChanged, Sub() _chart.Invalidate()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ' Properties

        Public Property Project As Project
            Get
                Return _project
            End Get
            Set(ByVal value As Project)
                _project = If(value, New Project())
                _initialDate = Date.MinValue
                If IsHandleCreated Then RefreshView()
            End Set
        End Property

        Public ReadOnly Property DataGridView As System.Windows.Forms.DataGridView
            Get
                Return _grid
            End Get
        End Property

        Public Property AllowEdit As Boolean
            Get
                Return _allowEdit
            End Get
            Set(ByVal value As Boolean)
                _allowEdit = value
                _grid.ReadOnly = Not value
            End Set
        End Property

        Public Property ScaleType As ScaleType
            Get
                Return _scale
            End Get
            Set(ByVal value As ScaleType)
                _scale = value
                UpdateScroll()
                _chart.Invalidate()
            End Set
        End Property

        ''' <summary>Pixels per day at the week scale; the other scales show 4, 12 and 48 times as many days.</summary>
        Public Property DayWidth As Single
            Get
                Return _dayWidth
            End Get
            Set(ByVal value As Single)
                _dayWidth = Math.Max(1, value)
                UpdateScroll()
                _chart.Invalidate()
            End Set
        End Property

        ''' <summary>The first day the chart shows; by default a week before the first start.</summary>
        Public Property InitialDate As Date
            Get
                Return Origin()
            End Get
            Set(ByVal value As Date)
                _initialDate = value
                UpdateScroll()
                _chart.Invalidate()
            End Set
        End Property

        ''' <summary>The day marked by the red line.</summary>
        Public Property CurrentDate As Date
            Get
                Return _currentDate
            End Get
            Set(ByVal value As Date)
                _currentDate = value
                _chart.Invalidate()
            End Set
        End Property

        Public Property SelectedTask As Task
            Get
                SyncView()
                Dim row As DataGridViewRow = _grid.CurrentRow
                If row Is Nothing OrElse row.Index >= _project.Tasks.Count Then Return Nothing
                Return _project.Tasks(row.Index)
            End Get
            Set(ByVal value As Task)
                SyncView()
                Dim i As Integer = If(value Is Nothing, -1, _project.Tasks.IndexOf(value))
                If i >= 0 AndAlso i < _grid.Rows.Count Then _grid.CurrentCell = _grid.Rows(i).Cells(2)
                _chart.Invalidate()
            End Set
        End Property

        ' Files, printing and editors

        Public Function Open(ByVal path As String) As Boolean
            Return Open(path, True)
        End Function

        ''' <summary>Reads a file written by Save. With showErrors False a failure only returns False.</summary>
        Public Function Open(ByVal path As String, ByVal showErrors As Boolean) As Boolean
            Try
                Project = ProjectFile.Load(path)
                FileName = path
                Return True
            Catch ex As Exception
                If showErrors Then MessageBox.Show(ex.Message, "Open", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        End Function

        Public Function Save(ByVal path As String) As Boolean
            Try
                ProjectFile.Save(_project, path)
                FileName = path
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub PrintPreview()
            Using dlg As New PrintPreviewDialog()
                dlg.Document = _print
                ' Mono's preview leaves the Print button, its tool bar's first, to do nothing: it
                ' prints the chart on the default printer in place of the preview's controller.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then
                    For Each bar As ToolBar In dlg.Controls.OfType(Of ToolBar)()
                        AddHandler bar.ButtonClick,
                            Sub(sender As Object, e As ToolBarButtonClickEventArgs)
                                If e.Button IsNot bar.Buttons(0) Then Return
                                _print.PrintController = New StandardPrintController
                                _print.Print()
                            End Sub
                    Next
                End If
                dlg.ShowDialog(FindForm())
            End Using
        End Sub

        Public Sub PageSetup()
            Using dlg As New PageSetupDialog()
                dlg.Document = _print
                dlg.ShowDialog(FindForm())
            End Using
        End Sub

        ''' <summary>Edits the working days and the two work intervals of a day.</summary>
        Public Sub ShowScheduleEditPanel()
            Using dlg As New ScheduleEditForm(_project.Schedule.WeekdaySchedules)
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then _project.Touch()
            End Using
            SyncView()
        End Sub

        ''' <summary>Edits the resources and their standard and overtime hour rates.</summary>
        Public Sub ShowResourcesEditPanel()
            Using dlg As New ResourcesEditForm(_project)
                dlg.ShowDialog(FindForm())
            End Using
            SyncView()
        End Sub

        ' Grid

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            RefreshView()
            _watch.Start()
        End Sub

        Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
            _watch.Stop()
            MyBase.OnHandleDestroyed(e)
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If Not _splitSet AndAlso Width > 200 Then
                _splitSet = True
                _split.SplitterDistance = Width * 45 \ 100
            End If
            UpdateScroll()
        End Sub

        Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _watch.Tick
            If Visible Then SyncView()
        End Sub

        Private Sub SyncView()
            If _project IsNot _shown OrElse _project.Version <> _shownVersion Then RefreshView()
        End Sub

        Private Sub RefreshView()
            If _grid.IsCurrentCellInEditMode Then Return
            _shown = _project
            _shownVersion = _project.Version
            Dim tasks As TaskCollection = _project.Tasks
            _filling = True
            Try
                If _grid.Rows.Count <> tasks.Count Then
                    _grid.Rows.Clear()
                    If tasks.Count > 0 Then _grid.Rows.Add(tasks.Count)
                End If
                For i As Integer = 0 To tasks.Count - 1
                    Dim t As Task = tasks(i)
                    Dim preds As New List(Of String)
                    For Each d As Dependency In t.Dependencies
                        If d.DependentOfTask IsNot Nothing Then preds.Add(d.DependentOfTask.IndexString)
                    Next
                    Dim values() As Object = {t.IndexString, t.WbsCode, t.Name, t.StartString, t.FinishString, t.DurationString,
                        If(t.Milestone, "Yes", ""), t.WorkString, t.CompletedWorkString, t.RemainingWorkString, t.PercentCompletedString,
                        t.StatusString, t.PriorityString, t.StartConstraintString, t.FinishConstraintString, t.CostString,
                        String.Join(",", preds), t.AssignmentsString, t.NotesString}
                    Dim row As DataGridViewRow = _grid.Rows(i)
                    For c As Integer = 0 To values.Length - 1
                        row.Cells(c).Value = values(c)
                    Next
                    row.Cells(2).Style.Padding = New Padding(t.IndentLevel * 12, 0, 0, 0)
                    row.Cells(2).Style.Font = If(t.HasSubTasks, _boldFont, Nothing)
                Next
            Finally
                _filling = False
            End Try
            UpdateScroll()
            _chart.Invalidate()
        End Sub

        Private Sub Grid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If _filling OrElse e.RowIndex < 0 OrElse e.RowIndex >= _project.Tasks.Count Then Return
            Dim t As Task = _project.Tasks(e.RowIndex)
            Dim text As String = CStr(If(_grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, "")).Trim()
            Dim d As Date, n As Double
            Select Case e.ColumnIndex
                Case 2 : t.Name = text
                Case 3 : If Date.TryParse(text, d) Then t.Start = d
                Case 4 : If Date.TryParse(text, d) Then t.Finish = If(d.TimeOfDay = TimeSpan.Zero, d.AddDays(1), d)
                Case 5 : t.DurationString = text
                Case 10 : If Double.TryParse(text.TrimEnd("%"c), n) Then t.PercentCompleted = n
                Case 18 : t.Notes = text
            End Select
            _shownVersion = -1
            BeginInvoke(New MethodInvoker(AddressOf SyncView))
        End Sub

        Private Sub Grid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Right OrElse Not (UseDataGridViewRowHeaderContextMenu AndAlso _allowEdit) Then Return
            Dim hit As System.Windows.Forms.DataGridView.HitTestInfo = _grid.HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.ColumnHeader Then Return
            _menuRow = If(hit.RowIndex >= 0, hit.RowIndex, _project.Tasks.Count)
            For k As Integer = 1 To 3
                _rowMenu.Items(k).Enabled = _menuRow < _project.Tasks.Count
            Next
            _rowMenu.Show(_grid, e.Location)
        End Sub

        Private Sub RowMenu_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
            Dim tasks As TaskCollection = _project.Tasks
            If _menuRow < 0 OrElse _menuRow > tasks.Count Then Return
            Select Case _rowMenu.Items.IndexOf(e.ClickedItem)
                Case 0
                    Dim t As New Task("New Task")
                    If _menuRow < tasks.Count Then t.indent = tasks(_menuRow).indent
                    tasks.Insert(_menuRow, t)
                Case 1 : If _menuRow < tasks.Count Then tasks.RemoveAt(_menuRow)
                Case 2 : If _menuRow < tasks.Count Then tasks(_menuRow).IncreaseIndent()
                Case 3 : If _menuRow < tasks.Count Then tasks(_menuRow).DecreaseIndent()
            End Select
            SyncView()
        End Sub

        ' Chart

        Private ReadOnly Property PixelsPerDay As Double
            Get
                Select Case _scale
                    Case ScaleType.Month : Return _dayWidth / 4.0
                    Case ScaleType.Quarter : Return _dayWidth / 12.0
                    Case ScaleType.Year : Return _dayWidth / 48.0
                    Case Else : Return _dayWidth
                End Select
            End Get
        End Property

        Private Function Origin() As Date
            If _initialDate <> Date.MinValue Then Return _initialDate.Date
            Dim s As Date = _project.Start
            For Each t As Task In _project.Tasks
                If t.Start < s Then s = t.Start
            Next
            If s.Year < 2 Then s = Date.Today
            s = s.Date.AddDays(-7)
            Return s.AddDays(-((CInt(s.DayOfWeek) + 6) Mod 7))
        End Function

        Private Sub UpdateScroll()
            If _chart Is Nothing Then Return
            Dim days As Integer = CInt(Math.Max(0, (_project.Finish - Origin()).TotalDays)) + 60
            Dim visible As Integer = CInt(Math.Max(1, _chart.Width / PixelsPerDay))
            _scroll.Maximum = Math.Max(days, visible)
            _scroll.LargeChange = visible
            _scroll.SmallChange = 7
            If _scroll.Value > _scroll.Maximum Then _scroll.Value = 0
        End Sub

        Private Function FirstRow() As Integer
            Return Math.Max(0, _grid.FirstDisplayedScrollingRowIndex)
        End Function

        Friend Sub PaintChart(ByVal g As Graphics)
            Dim selected As Integer = If(_grid.CurrentRow Is Nothing, -1, _grid.CurrentRow.Index)
            DrawGantt(g, _chart.ClientRectangle, _grid.ColumnHeadersHeight, _grid.RowTemplate.Height, FirstRow(),
                Origin().AddDays(_scroll.Value), PixelsPerDay, _scale, selected)
        End Sub

        Private Function RowAt(ByVal y As Integer) As Integer
            If y < _grid.ColumnHeadersHeight Then Return -1
            Dim row As Integer = (y - _grid.ColumnHeadersHeight) \ _grid.RowTemplate.Height + FirstRow()
            Return If(row < _project.Tasks.Count, row, -1)
        End Function

        Friend Sub ChartMouseDown(ByVal e As MouseEventArgs)
            Dim row As Integer = RowAt(e.Y)
            If row < 0 Then Return
            Dim t As Task = _project.Tasks(row)
            SelectedTask = t
            Dim shownFrom As Date = Origin().AddDays(_scroll.Value)
            Dim x1 As Double = (t.Start - shownFrom).TotalDays * PixelsPerDay, x2 As Double = (t.Finish - shownFrom).TotalDays * PixelsPerDay
            If AllowGanttChartTaskDrag AndAlso e.Button = MouseButtons.Left AndAlso Not t.HasSubTasks AndAlso e.X >= x1 - 3 AndAlso e.X <= x2 + 3 Then
                _dragTask = t
                _dragX = e.X
            End If
        End Sub

        ''' <summary>A dragged bar moves the task's start by whole days.</summary>
        Friend Sub ChartMouseUp(ByVal e As MouseEventArgs)
            If _dragTask Is Nothing Then Return
            Dim days As Integer = CInt(Math.Round((e.X - _dragX) / PixelsPerDay))
            If days <> 0 Then _dragTask.Start = _dragTask.Start.AddDays(days)
            _dragTask = Nothing
            SyncView()
        End Sub

        ''' <summary>Draws the scale, days off, the current date, the bars and the dependency
        ''' arrows of the rows from firstRow on; used for the screen and for printing.</summary>
        Private Sub DrawGantt(ByVal g As Graphics, ByVal area As Rectangle, ByVal headerH As Integer, ByVal rowH As Integer,
                              ByVal firstRow As Integer, ByVal origin As Date, ByVal ppd As Double, ByVal unit As ScaleType, ByVal selected As Integer)
            Dim tasks As TaskCollection = _project.Tasks
            Dim cal As WeekSchedule = _project.Schedule.WeekdaySchedules
            Dim X As Func(Of Date, Single) = Function(d As Date) CSng(area.Left + (d - origin).TotalDays * ppd)
            Dim Y As Func(Of Integer, Single) = Function(r As Integer) CSng(area.Top + headerH + (r - firstRow) * rowH)
            Dim endDate As Date = origin.AddDays(area.Width / ppd)
            Dim last As Integer = Math.Min(tasks.Count - 1, firstRow + (area.Height - headerH) \ Math.Max(1, rowH))
            g.SetClip(area)
            g.FillRectangle(Brushes.White, area)
            If ppd >= 3 Then
                Dim d As Date = origin.Date
                While d <= endDate
                    If Not cal.IsWorkingDay(d) Then g.FillRectangle(Brushes.WhiteSmoke, X(d), area.Top + headerH, CSng(ppd), area.Height - headerH)
                    d = d.AddDays(1)
                End While
            End If
            If selected >= firstRow AndAlso selected <= last Then g.FillRectangle(Brushes.AliceBlue, area.Left, Y(selected), area.Width, rowH)
            g.FillRectangle(SystemBrushes.Control, area.Left, area.Top, area.Width, headerH)
            Dim half As Integer = headerH \ 2
            DrawUnits(g, unit, False, origin, endDate, X, area.Top + half, headerH - half)
            If unit <> ScaleType.Year Then DrawUnits(g, If(unit = ScaleType.Week, ScaleType.Month, ScaleType.Year), True, origin, endDate, X, area.Top, half)
            g.DrawLine(SystemPens.ControlDark, area.Left, area.Top + headerH - 1, area.Right, area.Top + headerH - 1)
            Dim cx As Single = X(_currentDate)
            g.DrawLine(Pens.Red, cx, area.Top + headerH, cx, area.Bottom)
            For i As Integer = firstRow To last
                DrawBar(g, tasks(i), Y(i), rowH, X, cal)
            Next
            For i As Integer = 0 To tasks.Count - 1
                For Each dep As Dependency In tasks(i).Dependencies
                    Dim p As Integer = If(dep.DependentOfTask Is Nothing, -1, tasks.IndexOf(dep.DependentOfTask))
                    If p < 0 OrElse (p < firstRow AndAlso i < firstRow) OrElse (p > last AndAlso i > last) Then Continue For
                    Dim x1 As Single = X(tasks(p).Finish) + If(tasks(p).Milestone, rowH / 3.0F, 0), y1 As Single = Y(p) + rowH / 2.0F
                    Dim x2 As Single = X(tasks(i).Start), y2 As Single = Y(i) + rowH / 2.0F
                    g.DrawLines(Pens.DimGray, {New PointF(x1, y1), New PointF(x1 + 5, y1), New PointF(x1 + 5, y2), New PointF(x2 - 1, y2)})
                    g.FillPolygon(Brushes.DimGray, {New PointF(x2, y2), New PointF(x2 - 5, y2 - 3), New PointF(x2 - 5, y2 + 3)})
                Next
            Next
            g.ResetClip()
        End Sub

        Private Sub DrawUnits(ByVal g As Graphics, ByVal unit As ScaleType, ByVal wide As Boolean, ByVal origin As Date, ByVal endDate As Date,
                              ByVal X As Func(Of Date, Single), ByVal top As Integer, ByVal height As Integer)
            Dim d As Date
            Select Case unit
                Case ScaleType.Week : d = origin.Date.AddDays(-((CInt(origin.DayOfWeek) + 6) Mod 7))
                Case ScaleType.Month : d = New Date(origin.Year, origin.Month, 1)
                Case ScaleType.Quarter : d = New Date(origin.Year, ((origin.Month - 1) \ 3) * 3 + 1, 1)
                Case Else : d = New Date(origin.Year, 1, 1)
            End Select
            While d <= endDate
                Dim nx As Date, label As String
                Select Case unit
                    Case ScaleType.Week : nx = d.AddDays(7) : label = d.ToString("dd MMM")
                    Case ScaleType.Month : nx = d.AddMonths(1) : label = d.ToString(If(wide, "MMMM yyyy", "MMM"))
                    Case ScaleType.Quarter : nx = d.AddMonths(3) : label = "Q" & ((d.Month - 1) \ 3 + 1).ToString()
                    Case Else : nx = d.AddYears(1) : label = d.Year.ToString()
                End Select
                Dim x1 As Single = X(d), x2 As Single = X(nx)
                g.DrawLine(SystemPens.ControlDark, x1, top, x1, top + height)
                Dim size As SizeF = g.MeasureString(label, Font)
                If size.Width < x2 - x1 - 2 Then g.DrawString(label, Font, Brushes.Black, Math.Max(x1, X(origin)) + 2, top + (height - size.Height) / 2)
                d = nx
            End While
        End Sub

        Private Sub DrawBar(ByVal g As Graphics, ByVal t As Task, ByVal y As Single, ByVal rowH As Integer, ByVal X As Func(Of Date, Single), ByVal cal As WeekSchedule)
            Dim mid As Single = y + rowH / 2.0F
            If t.Milestone Then
                Dim cx As Single = X(t.Start), r As Single = rowH / 3.0F
                g.FillPolygon(Brushes.Black, {New PointF(cx, mid - r), New PointF(cx + r, mid), New PointF(cx, mid + r), New PointF(cx - r, mid)})
                Return
            End If
            Dim h As Single = rowH / 4.0F
            If t.HasSubTasks Then
                Dim x1 As Single = X(t.Start), x2 As Single = X(t.Finish)
                g.FillRectangle(Brushes.Black, x1, mid - h, Math.Max(2, x2 - x1), h)
                g.FillPolygon(Brushes.Black, {New PointF(x1, mid - 1), New PointF(x1 + h * 1.2F, mid - 1), New PointF(x1, mid + h)})
                g.FillPolygon(Brushes.Black, {New PointF(x2, mid - 1), New PointF(x2 - h * 1.2F, mid - 1), New PointF(x2, mid + h)})
                Return
            End If
            Dim segs As List(Of Date()) = t.cSegments
            For k As Integer = 0 To segs.Count - 1
                Dim x1 As Single = X(segs(k)(0)), x2 As Single = X(segs(k)(1))
                Dim w As Single = Math.Max(2, x2 - x1)
                g.FillRectangle(StandardTaskBrush, x1, mid - h, w, 2 * h)
                g.DrawRectangle(StandardTaskPen, x1, mid - h, w, 2 * h)
                If k > 0 Then
                    Using dots As New Pen(Color.DimGray) With {.DashStyle = DashStyle.Dot}
                        g.DrawLine(dots, X(segs(k - 1)(1)), mid, x1, mid)
                    End Using
                End If
            Next
            If segs.Count > 0 AndAlso t.PercentCompleted > 0 Then
                Dim s As Date = segs(0)(0)
                Dim px As Single = X(cal.AddWork(s, t.Duration * cal.DayDuration * t.PercentCompleted / 100))
                g.FillRectangle(Brushes.DarkSlateGray, X(s), mid - h / 3, Math.Max(1, px - X(s)), 2 * h / 3)
            End If
            Dim names As String = t.AssignmentsString
            If names <> "" Then g.DrawString(names, Font, Brushes.Black, X(t.Finish) + 4, mid - Font.GetHeight(g) / 2)
        End Sub

        ' Printing: the WBS, name, dates and duration beside a chart fitted to the page width.

        Private Sub Print_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles _print.BeginPrint
            _printRow = 0
        End Sub

        Private Sub Print_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles _print.PrintPage
            Dim g As Graphics = e.Graphics, m As Rectangle = e.MarginBounds
            Dim tasks As TaskCollection = _project.Tasks
            Dim rowH As Integer = CInt(Font.GetHeight(g)) + 6
            ' Mono's printer graphics draw text in points whatever the page unit: the page is
            ' drawn in points, scaled from hundredths of an inch, each page anew as the transform stays
            ' from page to page. A preview is drawn as it is.
            If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not _print.PrintController.IsPreview Then
                g.PageUnit = GraphicsUnit.Point
                g.ResetTransform()
                g.ScaleTransform(0.72F, 0.72F)
            End If
            Using title As New Font(Font.FontFamily, Font.Size + 3, FontStyle.Bold)
                g.DrawString(_project.Name & "   " & _project.StartString & " - " & _project.FinishString, title, Brushes.Black, m.Left, m.Top)
            End Using
            Dim top As Integer = m.Top + rowH * 2
            Dim tableW As Integer = m.Width * 55 \ 100
            Dim heads() As String = {"WBS", "Name", "Start", "Finish", "Duration"}
            Dim shares() As Integer = {10, 32, 21, 21, 16}
            Dim perPage As Integer = Math.Max(1, (m.Bottom - top) \ rowH - 2)
            Dim count As Integer = Math.Min(perPage, tasks.Count - _printRow)
            Dim fmt As New StringFormat() With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
            Dim x As Integer = m.Left
            For c As Integer = 0 To heads.Length - 1
                Dim w As Integer = tableW * shares(c) \ 100
                g.DrawString(heads(c), _boldFont, Brushes.Black, New RectangleF(x, top + rowH, w, rowH), fmt)
                For r As Integer = 0 To count - 1
                    Dim t As Task = tasks(_printRow + r)
                    Dim text As String = {t.WbsCode, New String(" "c, t.IndentLevel * 2) & t.Name, t.StartString, t.FinishString, t.DurationString}(c)
                    g.DrawString(text, If(t.HasSubTasks, _boldFont, Font), Brushes.Black, New RectangleF(x, top + (r + 2) * rowH + 3, w, rowH), fmt)
                Next
                x += w
            Next
            Dim first As Date = _project.Start, lastDate As Date = _project.Finish
            For Each t As Task In tasks
                If t.Start < first Then first = t.Start
            Next
            first = first.Date.AddDays(-((CInt(first.DayOfWeek) + 6) Mod 7))
            Dim chartArea As New Rectangle(m.Left + tableW, top, m.Width - tableW, (count + 2) * rowH)
            Dim ppd As Double = chartArea.Width / Math.Max(7, (lastDate - first).TotalDays + 7)
            Dim unit As ScaleType = If(ppd >= 10, ScaleType.Week, If(ppd >= 2, ScaleType.Month, If(ppd >= 0.6, ScaleType.Quarter, ScaleType.Year)))
            DrawGantt(g, chartArea, 2 * rowH, rowH, _printRow, first, ppd, unit, -1)
            g.DrawRectangle(Pens.Gray, m.Left, top, m.Width, chartArea.Height)
            _printRow += count
            e.HasMorePages = _printRow < tasks.Count
        End Sub

        ''' <summary>The chart half of the view.</summary>
        Private Class GanttSurface
            Inherits Control
            Private ReadOnly _view As ProjectView

            Friend Sub New(ByVal view As ProjectView)
                _view = view
                SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            End Sub

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                _view.PaintChart(e.Graphics)
            End Sub

            Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
                MyBase.OnMouseDown(e)
                _view.ChartMouseDown(e)
            End Sub

            Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
                MyBase.OnMouseUp(e)
                _view.ChartMouseUp(e)
            End Sub
        End Class
    End Class

End Namespace
