' Lays out a project's tasks as labelled boxes on a grid, joins dependent tasks with lines and
' outlines the critical path in red. All of these are shapes in a retained picture that each paint
' replays. GenPERT2 is the entry point: it clears the picture, places every task and records each
' box's grid cell and pixel origin in nTmpLoc. It then calls CriticalPathMethod, which builds an
' activity list from the leaf tasks, runs a forward and a backward pass and returns the zero-slack
' ids in szTmp. The mouse and menu handlers hit-test against nTmpLoc and read szTmp, so they wait
' for bStart, which GenPERT2 sets when it finishes. Zooming scales both the paint matrix and
' sDefault, which GetObject uses to map pointer positions back onto boxes.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports DlhSoft.ProjectManagement.Framework
Imports jaltavan.PrintControl
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Environment
Imports System.IO.Path

Public Class PERT
    ''' <summary>
    ''' Passed unchanged to SendPCInfo with every caught exception.
    ''' </summary>
    Public bConnected As Boolean = False
    Public nMode As Integer
    Public nCount As Integer
    ''' <summary>
    ''' Sized while the field initializers run, when nCount is still zero, so each array starts with
    ''' one element; assigning nCount afterwards does not resize them.
    ''' </summary>
    Public Dependency(nCount) As String
    Public wbsCode(nCount) As String
    ''' <summary>
    ''' The project model that every drawing and hit test reads; TaskView receives its task and
    ''' resource objects directly for editing.
    ''' </summary>
    Public Project1 As New Project
    ''' <summary>
    ''' Number of activities GetActivities put in the list: the leaf tasks plus the synthetic first
    ''' one. It is Shared so the Shared forward and backward passes can bound their loops with it,
    ''' and so its value is common to every PERT instance.
    ''' </summary>
    Private Shared na As Integer
    ''' <summary>
    ''' Cumulative zoom factor: starts at 1 and is multiplied by 1.1 or 0.9 on each zoom click.
    ''' GetObject scales box bounds by it so mouse coordinates match the scaled painting, and
    ''' GenPERT2 scales Panel1's size by it.
    ''' </summary>
    Private sDefault As Single = 1
    ''' <summary>
    ''' Grid placement of one task: nX is the column and nY the row, while nXLoc and nYLoc are the
    ''' unscaled pixel origin, nStartX + nDistance * nX and nStartY + nYDistance * nY. Column 2, row
    ''' 1 gives (230, 120).
    ''' </summary>
    Public Structure nLoc
        Dim nX As Integer
        Dim nY As Integer
        Dim nXLoc As Integer
        Dim nYLoc As Integer
    End Structure
    ''' <summary>
    ''' Indexed by task position. GenPERT2 gives it one more entry than there are tasks, and that
    ''' spare entry keeps origin (0, 0). GetObject can therefore return Tasks.Count for a point near
    ''' the top left, which is why the callers also test nItem &lt; Project1.Tasks.Count.
    ''' </summary>
    Private nTmpLoc() As nLoc
    ''' <summary>
    ''' Layout grid: boxes are 70 by 50 pixels on 100-pixel column and row spacing, leaving 30
    ''' pixels between columns and 50 between rows, offset 30 right and 20 down.
    ''' </summary>
    Private nStartX As Integer = 30
    Private nStartY As Integer = 20
    Private nDistance As Integer = 100
    Private nYDistance As Integer = 100
    Private nWidth As Integer = 70
    Private nHeight As Integer = 50
    ''' <summary>
    ''' Task whose box the hover last painted highlighted; MouseMove repaints it plain when the
    ''' pointer enters another box.
    ''' </summary>
    Private nCurrentItem As Integer
    Private tMenuPoint As Point
    ''' <summary>
    ''' Set at the end of GenPERT2; before that nTmpLoc has not been built, so the mouse and menu
    ''' handlers do nothing.
    ''' </summary>
    Private bStart As Boolean = False
    ''' <summary>
    ''' Critical path activity ids from the last CriticalPathMethod run; the first nSizeX entries
    ''' are filled. Each id minus one is a position in Project1.Tasks, and the synthetic first
    ''' activity's id "0" maps to -1.
    ''' </summary>
    Private szTmp() As String
    Private nSize As Integer = 0
    Private nSizeX As Integer = 0
    ''' <summary>
    ''' Task names longer than this many characters are cut to their first 18 in box labels.
    ''' </summary>
    Private nStringLength As Integer = 18
    ''' <summary>
    ''' Position of the earliest-starting task and of a task whose finish equals the project finish,
    ''' set by FindStartAndFinishTasks. These two boxes are drawn last and are never
    ''' hover-highlighted.
    ''' </summary>
    Private nStart As Integer = 0
    Private nFinish As Integer = 0
    Private nZoom As Single
    ''' <summary>
    ''' Retained list of shapes replayed on every paint. Shapes are only appended, so restyling a
    ''' box means adding another rectangle over it; only GenPERT2 and Clearall empty the list.
    ''' </summary>
    Private m_Picture As New DrawablePicture(Color.White)
    ''' <summary>
    ''' Pen state read by the Draw helpers at the moment each shape is created; callers set these
    ''' before drawing and put them back afterwards.
    ''' </summary>
    Private m_CurrentLineWidth As Integer = 1
    Private m_CurrentForeColor As Color = Color.Black
    Private m_CurrentFillColor As Color = Color.White
    Private m_CurrentLineColor As Color = Color.Blue
    ''' <summary>
    ''' Last shape created; DrawLine needs it to push the new line behind the boxes.
    ''' </summary>
    Private m_NewDrawable As Drawable
    Private m_SelectedToolButton As ToolBarButton
    Private m_FirstLineThicknessImage As Integer
    Private m_FirstLineColorImage As Integer
    Private m_FirstFillColorImage As Integer
    Private _transform As New Matrix()
    ''' <summary>
    ''' The setter discards its value, so the matrix only changes in place through Scale in the zoom
    ''' handlers; painting multiplies it into the Graphics.
    ''' </summary>
    Public Property Transform() As Matrix
        Get
            Return _transform
        End Get
        Set(ByVal value As Matrix)
        End Set
    End Property

    ''' <summary>
    ''' Turns on user painting with double buffering so the frequent Refresh calls from hover and
    ''' zoom repaint without flicker.
    ''' </summary>
    Private Sub PERT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' Opens TaskView on the task under the double-clicked point. Only tasks with a Parent can be
    ''' edited; top-level tasks and the spare nTmpLoc entry are ignored. Failures go to SendPCInfo
    ''' instead of propagating.
    ''' </summary>
    Private Sub picCanvas_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseDoubleClick
        If bStart = True Then
            Dim nItem As Integer
            Dim frm As TaskView
            Try
                With Me
                    nItem = .GetObject(e.Location.X, e.Location.Y)
                End With
                If (nItem <> -1 And nItem < Project1.Tasks.Count) Then
                    If Project1.Tasks.Item(nItem).Parent IsNot Nothing Then
                        frm = New TaskView
                        frm.TmpTask = Project1.Tasks.Item(nItem)
                        frm.TmpResource = Project1.Resources
                        frm.ShowDialog()
                    End If
                End If
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString())
            End Try
        End If
    End Sub

    Private Sub picCanvas_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseDown
        ' Edit Task in the right-click menu edits the box clicked here.
        tMenuPoint = e.Location
    End Sub

    ''' <summary>
    ''' Hover highlight: when the pointer moves into a different box, that box is drawn again with a
    ''' green-yellow fill and a 2-pixel border. The previously highlighted box is then drawn again
    ''' white with a 1-pixel border. Top-level, start, finish and critical-path boxes are left alone
    ''' so their styling is kept.
    ''' </summary>
    Private Sub picCanvas_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCanvas.MouseMove
        If bStart = True Then
            Dim nHCount As Integer
            Dim nHCountX As Integer
            Dim bState As Boolean
            Dim nItem As Integer = -1

            Try
                With Me
                    nItem = .GetObject(e.Location.X, e.Location.Y)
                End With
                ' The nCurrentItem test stops the box from being redrawn on every move inside it.
                If (nItem <> -1 And nCurrentItem <> nItem And nItem < Project1.Tasks.Count) Then
                    If Project1.Tasks.Item(nItem).Parent Is Nothing Then
                    Else
                        nHCount = 0
                        nHCountX = 0
                        bState = False
                        For nHCount = 0 To nSizeX
                            ' Example: with ids "0", "2" and "3" the converted positions are -1, 1
                            ' and 2, so hovering task 2 leaves its red outline untouched.
                            nHCountX = Convert.ToInt16(szTmp(nHCount)) - 1
                            If nItem = nHCountX Then
                                bState = True
                                Exit For
                            End If
                        Next
                        If (nItem <> nStart And nItem <> nFinish And bState = False) Then
                            m_CurrentLineWidth = 2
                            m_CurrentFillColor = Color.GreenYellow
                            If Project1.Tasks.Item(nItem).Name.Length > nStringLength Then
                                DrawCharts(nStartX + (nDistance * nTmpLoc(nItem).nX), nStartY + (nYDistance * nTmpLoc(nItem).nY), nWidth, nHeight, Project1.Tasks.Item(nItem).WbsCode & vbNewLine & Project1.Tasks.Item(nItem).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nItem).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nItem).FinishString)
                            Else
                                DrawCharts(nStartX + (nDistance * nTmpLoc(nItem).nX), nStartY + (nYDistance * nTmpLoc(nItem).nY), nWidth, nHeight, Project1.Tasks.Item(nItem).WbsCode & vbNewLine & Project1.Tasks.Item(nItem).Name & vbNewLine & "S: " & Project1.Tasks.Item(nItem).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nItem).FinishString)
                            End If
                            m_CurrentLineWidth = 1
                            m_CurrentFillColor = Color.White
                            ' The previous box is repainted plain over its highlight. Right after
                            ' GenPERT2 this is task 0, because the hover index is reset there.
                            If Project1.Tasks.Item(nCurrentItem).Name.Length > nStringLength Then
                                DrawCharts(nStartX + (nDistance * nTmpLoc(nCurrentItem).nX), nStartY + (nYDistance * nTmpLoc(nCurrentItem).nY), nWidth, nHeight, Project1.Tasks.Item(nCurrentItem).WbsCode & vbNewLine & Project1.Tasks.Item(nCurrentItem).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nCurrentItem).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nCurrentItem).FinishString)
                            Else
                                DrawCharts(nStartX + (nDistance * nTmpLoc(nCurrentItem).nX), nStartY + (nYDistance * nTmpLoc(nCurrentItem).nY), nWidth, nHeight, Project1.Tasks.Item(nCurrentItem).WbsCode & vbNewLine & Project1.Tasks.Item(nCurrentItem).Name & vbNewLine & "S: " & Project1.Tasks.Item(nCurrentItem).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nCurrentItem).FinishString)
                            End If
                            nCurrentItem = nItem
                            ' Repaints at once, replaying m_Picture with the new rectangles on
                            ' top.
                            Me.Refresh()
                        End If
                    End If
                Else
                    ' Reached off any box, on the box already highlighted, or on the spare entry.
                    Cursor.Current = Cursors.Default
                End If
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString())
            End Try
        End If
    End Sub

    Private Sub picCanvas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picCanvas.Paint
        ' The zoom matrix is applied before the shapes draw, so shapes keep unscaled coordinates
        ' and only the rendering is scaled.
        e.Graphics.MultiplyTransform(Transform)
        m_Picture.Draw(e.Graphics)
    End Sub

    ''' <summary>
    ''' Turns an origin and size into corner coordinates for a rectangle styled with the current pen
    ''' state, and appends it above every existing shape. Example: (230, 120) with 70 by 50 gives
    ''' corners (230, 120) and (300, 170). Nothing is repainted here.
    ''' </summary>
    Private Sub DrawCharts(ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal szLabel As String)
        Dim nX2 As Integer = nX1 + nWidth
        Dim nY2 As Integer = nY1 + nHeight
        m_NewDrawable = New DrawableRectangle(m_CurrentForeColor, m_CurrentFillColor, m_CurrentLineWidth, nX1, nY1, nX2, nY2, szLabel)
        m_Picture.Add(m_NewDrawable)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole diagram. Tasks are placed in list order: task 0 at column 0, row 0, and
    ''' each child one column right of the counter. Summary children after the first open a new row,
    ''' and top-level tasks follow the rules below. Drawing then goes boxes, start-date children
    ''' again, dependency lines behind them, start and finish boxes, and red critical-path outlines,
    ''' and finally Panel1 is sized.
    ''' </summary>
    Public Sub GenPERT2()
        Dim nIndex As Integer
        Dim nItemCount As Integer
        Dim nTmpX As Integer
        Dim nTmpWidth As Integer = 16
        Dim nXLoc As Integer
        Dim nYLoc As Integer
        Dim bStartX As Boolean
        Dim nCountX As Integer
        Dim nCountY As Integer
        Dim StartDate As DateTime
        Dim nMergeX As Integer
        Dim bMerge As Boolean
        Dim bFirst As Boolean
        Try
            nXLoc = Me.Width
            nYLoc = Me.Height
            bStartX = False
            nCountX = 0
            nCountY = 0
            bMerge = False
            bFirst = False
            ' FindStartAndFinishTasks replaces this through its ByRef parameter before it is read.
            StartDate = Now()
            nMergeX = 0
            ' The hover starts afresh with each drawing: the old index may name a deleted task.
            nCurrentItem = 0
            ReDim nTmpLoc(Project1.Tasks.Count)
            ' Cleared before the empty check, so an empty project leaves a blank picture; that
            ' early exit skips the final Refresh and the setting of bStart.
            m_Picture.Drawables.Clear()
            If Project1.Tasks.Count = 0 Then
                Exit Sub
            End If
            ' Must run before the placement loop, which skips drawing the start and finish boxes
            ' by these positions.
            FindStartAndFinishTasks(nStart, nFinish, StartDate)
            m_CurrentForeColor = Color.Black
            For nIndex = 0 To Project1.Tasks.Count - 1
                bStartX = True
                If (nIndex > 0) Then
                    If Not (Project1.Tasks.Item(nIndex).Parent Is Nothing) Then
                        ' A child task moves one column right; nMergeX keeps the widest column for
                        ' sizing Panel1.
                        nCountX += 1
                        If nCountX > nMergeX Then
                            nMergeX = nCountX
                        End If
                        bStartX = False
                        ' Summary children: the first one stays on the current row, and each later
                        ' one opens the next row at its indent level. Example: a second summary at
                        ' indent level 1 after a box in column 3 goes one row down, in column 1.
                        If Project1.Tasks.Item(nIndex).HasSubTasks Then
                            If bFirst = True Then
                                nCountY += 1
                                nCountX = Project1.Tasks.Item(nIndex).IndentLevel
                            End If
                            bFirst = True
                        End If
                    Else
                        ' Top-level tasks start from column 0 before the dependency rules below
                        ' adjust them.
                        nCountX = 0
                    End If
                End If
                If Not (nIndex = 0) And bStartX = True Then
                    If Project1.Tasks.Item(nIndex).Dependencies.Count > 0 Then
                        nTmpX = Project1.Tasks.Item(nIndex).Dependencies.Item(0).DependentOfTask.Index
                        ' A top-level task goes one column right of its first predecessor, on a
                        ' new row if an earlier task holds that slot. The predecessor must come
                        ' earlier in task order; otherwise its slot is still zero and the task
                        ' lands in column 1.
                        nCountX = nTmpLoc(nTmpX).nX + 1
                        If nTmpLoc.Take(nIndex).Any(Function(l) l.nX = nCountX And l.nY = nCountY) Then nCountY += 1
                        If nCountX > nMergeX Then nMergeX = nCountX
                    Else
                        ' A top-level task with no predecessor opens a new row at column 0 and
                        ' clears bFirst, so the next summary child stays on that row.
                        nCountY += 1
                        bFirst = False
                    End If
                End If
                If Not (nStart = nIndex Or nFinish = nIndex) Then
                    ' Both branches draw the same label; only top-level tasks set a 2-pixel white
                    ' style first, while child tasks use whatever style is current.
                    If (bStartX = True) Then
                        m_CurrentLineWidth = 2
                        m_CurrentFillColor = Color.White
                        If Project1.Tasks.Item(nIndex).Name.Length > nStringLength Then
                            DrawCharts(nStartX + (nDistance * nCountX), nStartY + (nYDistance * nCountY), nWidth, nHeight, Project1.Tasks.Item(nIndex).WbsCode & vbNewLine & Project1.Tasks.Item(nIndex).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nIndex).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nIndex).FinishString)
                        Else
                            DrawCharts(nStartX + (nDistance * nCountX), nStartY + (nYDistance * nCountY), nWidth, nHeight, Project1.Tasks.Item(nIndex).WbsCode & vbNewLine & Project1.Tasks.Item(nIndex).Name & vbNewLine & "S: " & Project1.Tasks.Item(nIndex).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nIndex).FinishString)
                        End If
                    Else
                        If Project1.Tasks.Item(nIndex).Name.Length > nStringLength Then
                            DrawCharts(nStartX + (nDistance * nCountX), nStartY + (nYDistance * nCountY), nWidth, nHeight, Project1.Tasks.Item(nIndex).WbsCode & vbNewLine & Project1.Tasks.Item(nIndex).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nIndex).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nIndex).FinishString)
                        Else
                            DrawCharts(nStartX + (nDistance * nCountX), nStartY + (nYDistance * nCountY), nWidth, nHeight, Project1.Tasks.Item(nIndex).WbsCode & vbNewLine & Project1.Tasks.Item(nIndex).Name & vbNewLine & "S: " & Project1.Tasks.Item(nIndex).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nIndex).FinishString)
                        End If
                    End If
                End If
                ' Recorded for every task, start and finish included, since hit testing, line
                ' drawing and the later passes read these positions.
                nTmpLoc(nIndex).nX = nCountX
                nTmpLoc(nIndex).nY = nCountY
                nTmpLoc(nIndex).nXLoc = nStartX + (nDistance * nCountX)
                nTmpLoc(nIndex).nYLoc = nStartY + (nYDistance * nCountY)
            Next
            ' Second pass: child tasks starting on the earliest start date are drawn again over
            ' their first box in the 2-pixel white style.
            For nIndex = 0 To Project1.Tasks.Count - 1
                If (StartDate = Project1.Tasks.Item(nIndex).Start And Not (Project1.Tasks.Item(nIndex).Parent Is Nothing)) Then
                    If Not (nStart = nIndex Or nFinish = nIndex) Then
                        m_CurrentLineWidth = 2
                        m_CurrentFillColor = Color.White
                        If Project1.Tasks.Item(nIndex).Name.Length > nStringLength Then
                            DrawCharts(nStartX + (nDistance * nTmpLoc(nIndex).nX), nStartY + (nYDistance * nTmpLoc(nIndex).nY), nWidth, nHeight, Project1.Tasks.Item(nIndex).WbsCode & vbNewLine & Project1.Tasks.Item(nIndex).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nIndex).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nIndex).FinishString)
                        Else
                            DrawCharts(nStartX + (nDistance * nTmpLoc(nIndex).nX), nStartY + (nYDistance * nTmpLoc(nIndex).nY), nWidth, nHeight, Project1.Tasks.Item(nIndex).WbsCode & vbNewLine & Project1.Tasks.Item(nIndex).Name & vbNewLine & "S: " & Project1.Tasks.Item(nIndex).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nIndex).FinishString)
                        End If
                    End If
                End If
            Next
            ' One line per dependency, pushed behind the boxes by DrawLine. On the same row it
            ' joins the left edges at mid height, 25 pixels down. A lower predecessor runs from
            ' its top centre to the dependent's bottom centre, a higher one from its bottom centre
            ' to the dependent's top centre. Example: predecessor at (1, 0), dependent at (2, 1)
            ' gives (165, 70) to (265, 120).
            For nIndex = 0 To Project1.Tasks.Count - 1
                If Project1.Tasks.Item(nIndex).Dependencies.Count > 0 Then
                    For nItemCount = 0 To Project1.Tasks.Item(nIndex).Dependencies.Count - 1
                        nTmpX = Project1.Tasks.Item(nIndex).Dependencies.Item(nItemCount).DependentOfTask.Index
                        If (nTmpLoc(nTmpX).nY = nTmpLoc(nIndex).nY) Then
                            DrawLine(nStartX + (nDistance * nTmpLoc(nTmpX).nX), nStartY + (nYDistance * nTmpLoc(nTmpX).nY + Convert.ToInt16(nHeight / 2)), nStartX + (nDistance * nTmpLoc(nIndex).nX), nStartY + (nYDistance * nTmpLoc(nIndex).nY + Convert.ToInt16(nHeight / 2)))
                        ElseIf (nTmpLoc(nTmpX).nY > nTmpLoc(nIndex).nY) Then
                            DrawLine(nStartX + (nDistance * nTmpLoc(nTmpX).nX + Convert.ToInt16(nWidth / 2)), nStartY + (nYDistance * nTmpLoc(nTmpX).nY), nStartX + (nDistance * nTmpLoc(nIndex).nX + Convert.ToInt16(nWidth / 2)), nStartY + (nYDistance * nTmpLoc(nIndex).nY + nHeight))
                        Else
                            DrawLine(nStartX + (nDistance * nTmpLoc(nTmpX).nX + Convert.ToInt16(nWidth / 2)), nStartY + (nYDistance * nTmpLoc(nTmpX).nY + nHeight), nStartX + (nDistance * nTmpLoc(nIndex).nX + Convert.ToInt16(nWidth / 2)), nStartY + (nYDistance * nTmpLoc(nIndex).nY))
                        End If
                    Next
                End If
            Next
            ' Start and finish boxes are drawn after the lines and other boxes so they sit on top,
            ' in black with whatever width and fill are current.
            If Project1.Tasks.Item(nStart).Name.Length > nStringLength Then
                DrawCharts(nStartX + (nDistance * nTmpLoc(nStart).nX), nStartY + (nYDistance * nTmpLoc(nStart).nY), nWidth, nHeight, Project1.Tasks.Item(nStart).WbsCode & vbNewLine & "S: " & Project1.Tasks.Item(nStart).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nStart).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nStart).FinishString)
            Else
                DrawCharts(nStartX + (nDistance * nTmpLoc(nStart).nX), nStartY + (nYDistance * nTmpLoc(nStart).nY), nWidth, nHeight, Project1.Tasks.Item(nStart).WbsCode & vbNewLine & "S: " & Project1.Tasks.Item(nStart).Name & vbNewLine & "S: " & Project1.Tasks.Item(nStart).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nStart).FinishString)
            End If
            If Project1.Tasks.Item(nFinish).Name.Length > nStringLength Then
                DrawCharts(nStartX + (nDistance * nTmpLoc(nFinish).nX), nStartY + (nYDistance * nTmpLoc(nFinish).nY), nWidth, nHeight, Project1.Tasks.Item(nFinish).WbsCode & vbNewLine & Project1.Tasks.Item(nFinish).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nFinish).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nFinish).FinishString)
            Else
                DrawCharts(nStartX + (nDistance * nTmpLoc(nFinish).nX), nStartY + (nYDistance * nTmpLoc(nFinish).nY), nWidth, nHeight, Project1.Tasks.Item(nFinish).WbsCode & vbNewLine & Project1.Tasks.Item(nFinish).Name & vbNewLine & "S: " & Project1.Tasks.Item(nFinish).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nFinish).FinishString)
            End If
            ' Sized to one more than the task count; the activity list holds the leaf tasks plus
            ' one, so it never yields more ids than this.
            ReDim szTmp(Project1.Tasks.Count)
            nTmpX = 0
            nSizeX = 0
            CriticalPathMethod(szTmp, nSizeX)
            For nItemCount = 0 To nSizeX - 1
                ' Each id string converts implicitly to a number; minus one gives the task
                ' position, and the synthetic first activity's "0" becomes -1 and is skipped.
                nTmpX = szTmp(nItemCount) - 1
                If nTmpX < 0 Then Continue For
                ' The box is drawn again with a red border on top of its earlier copy; the colour
                ' goes back to black after the loop.
                m_CurrentForeColor = Color.Red
                If Project1.Tasks.Item(nTmpX).Name.Length > nStringLength Then
                    DrawCharts(nStartX + (nDistance * nTmpLoc(nTmpX).nX), nStartY + (nYDistance * nTmpLoc(nTmpX).nY), nWidth, nHeight, Project1.Tasks.Item(nTmpX).WbsCode & vbNewLine & Project1.Tasks.Item(nTmpX).Name.Substring(0, nStringLength) & vbNewLine & "S: " & Project1.Tasks.Item(nTmpX).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nTmpX).FinishString)
                Else
                    DrawCharts(nStartX + (nDistance * nTmpLoc(nTmpX).nX), nStartY + (nYDistance * nTmpLoc(nTmpX).nY), nWidth, nHeight, Project1.Tasks.Item(nTmpX).WbsCode & vbNewLine & Project1.Tasks.Item(nTmpX).Name & vbNewLine & "S: " & Project1.Tasks.Item(nTmpX).StartString & vbNewLine & "F: " & Project1.Tasks.Item(nTmpX).FinishString)
                End If
            Next
            m_CurrentForeColor = Color.Black

            ' Panel1 spans the content extent plus one form size, times the zoom, and is never
            ' smaller than the form. Example: nCountY 4, form height 400, zoom 1 gives (20 + 400 +
            ' 400) * 1 = 820.
            If ((nStartY + (nYDistance * nCountY) + Me.Height) * sDefault) > Me.Height Then
                Panel1.Height = ((nStartY + (nYDistance * nCountY) + Me.Height) * sDefault)
            Else
                Panel1.Height = Me.Height
            End If
            If ((nStartX + (nDistance * nMergeX) + Me.Width) * sDefault) > Me.Width Then
                Panel1.Width = ((nStartX + (nDistance * nMergeX) + Me.Width) * sDefault)
            Else
                Panel1.Width = Me.Width
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString())
        End Try
        ' Runs even after a caught failure, so bStart is set and the handlers work on whatever
        ' positions were recorded.
        Me.Refresh()
        bStart = True
    End Sub

    ''' <summary>
    ''' Hit test: returns the first position whose box, scaled by the zoom factor, contains the
    ''' point, or -1 if none does. Example: at zoom 1.1 a box at origin (230, 120) covers x 253 to
    ''' 330 and y 132 to 187. Needs nTmpLoc built by GenPERT2.
    ''' </summary>
    Public Function GetObject(ByVal X1 As Integer, ByVal Y1 As Integer) As Integer
        Dim nIndex As Integer
        For nIndex = 0 To nTmpLoc.Length() - 1
            If (X1 >= nTmpLoc(nIndex).nXLoc * sDefault) And (X1 <= (nTmpLoc(nIndex).nXLoc + nWidth) * sDefault) And (Y1 >= nTmpLoc(nIndex).nYLoc * sDefault) And (Y1 <= (nTmpLoc(nIndex).nYLoc + nHeight) * sDefault) Then
                Return nIndex
            End If
        Next
        Return -1
    End Function

    Private Sub DrawLine(ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nX2 As Integer, ByVal nY2 As Integer)
        ' Lines use the blue line colour and the current width; SendToBack places them under every
        ' box, and Invalidate queues a repaint.
        m_NewDrawable = New DrawableLine(m_CurrentLineColor, m_CurrentLineWidth, nX1, nY1, nX2, nY2)
        m_Picture.Add(m_NewDrawable)
        m_Picture.SendToBack(m_NewDrawable)
        picCanvas.Invalidate()
    End Sub
    Public Sub Clearall()
        ' Empties the picture without repainting; nTmpLoc is kept, so hit tests still see the old
        ' positions.
        m_Picture.Drawables.Clear()
    End Sub

    ''' <summary>
    ''' Same corner conversion as DrawCharts, but appends an ellipse.
    ''' </summary>
    Private Sub DrawEllipse(ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal szLabel As String)
        Dim nX2 As Integer = nX1 + nWidth
        Dim nY2 As Integer = nY1 + nHeight

        m_NewDrawable = New DrawableEllipse(m_CurrentForeColor, m_CurrentFillColor, m_CurrentLineWidth, nX1, nY1, nX2, nY2, szLabel)
        m_Picture.Add(m_NewDrawable)
    End Sub

    ''' <summary>
    ''' Context-menu edit: same rules as the double-click, applied to the point saved by
    ''' picCanvas_MouseDown.
    ''' </summary>
    Private Sub tsEditTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsEditTask.Click
        If bStart = True Then
            Dim nItem As Integer
            Dim frm As TaskView
            Try
                nItem = GetObject(tMenuPoint.X, tMenuPoint.Y)
                If (nItem <> -1 And nItem < Project1.Tasks.Count) Then
                    If Project1.Tasks.Item(nItem).Parent IsNot Nothing Then
                        frm = New TaskView
                        frm.TmpTask = Project1.Tasks.Item(nItem)
                        frm.TmpResource = Project1.Resources
                        frm.ShowDialog()
                    End If
                End If
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString())
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Zoom factors compound because the matrix and sDefault are both multiplied: two zoom-ins give
    ''' 1.21, and an in followed by an out gives 0.99, not 1. GenPERT2 then redraws and resizes
    ''' Panel1 for the new factor.
    ''' </summary>
    Private Sub tsZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsZoomIn.Click
        Try
            nZoom = 1.1F
            Transform.Scale(nZoom, nZoom)
            sDefault = sDefault * nZoom
            Me.Refresh()
            Me.Invalidate()
            GenPERT2()
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of zoom in with factor 0.9; exceptions are not caught here, though GenPERT2 catches
    ''' its own.
    ''' </summary>
    Private Sub tsZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsZoomOut.Click
        nZoom = 0.9F
        Transform.Scale(nZoom, nZoom)
        sDefault = sDefault * nZoom
        Me.Refresh()
        Me.Invalidate()
        GenPERT2()
    End Sub

    ''' <summary>
    ''' Needs at least one task. The &lt;= test sends ties to the last task with the earliest start.
    ''' nFinish becomes the last task whose finish equals the project finish; if none matches, it
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub FindStartAndFinishTasks(ByRef nStart As Integer, ByRef nFinish As Integer, ByRef dStart As DateTime)
        Dim nCount As Integer = 0
        dStart = Project1.Tasks.Item(0).Start
        For nCount = 0 To Project1.Tasks.Count - 1
            If (Project1.Tasks.Item(nCount).Start <= dStart) Then
                dStart = Project1.Tasks.Item(nCount).Start
                nStart = nCount
            End If
            If Project1.Tasks.Item(nCount).Finish = Project1.Finish Then
                nFinish = nCount
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same corner conversion as DrawCharts, but appends a star.
    ''' </summary>
    Private Sub DrawStar(ByVal nX1 As Integer, ByVal nY1 As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal szLabel As String)
        Dim nX2 As Integer = nX1 + nWidth
        Dim nY2 As Integer = nY1 + nHeight

        m_NewDrawable = New DrawableStar(m_CurrentForeColor, m_CurrentFillColor, m_CurrentLineWidth, nX1, nY1, nX2, nY2, szLabel)
        m_Picture.Add(m_NewDrawable)
    End Sub

    ''' <summary>
    ''' Opens a print preview form bound to this diagram and brings it to the front.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmView As PrintDocumentForm
        frmView = New PrintDocumentForm(Me)
        frmView.Show()
        frmView.Activate()
        frmView.BringToFront()
    End Sub

    Private Sub ExportToFileToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sizes an image for the whole diagram from the largest column and row used, at least 1
        ' each, plus two box sizes. Example: column 5 and row 3 give 30 + 500 + 140 = 670 by 20 +
        ' 300 + 100 = 420. The canvas grows where the form is smaller, and a new preview form
        ' renders itself into a 24-bit bitmap of that size before it is shown.
        Dim nXLoc As Integer = 1
        Dim nYLoc As Integer = 1
        Dim nDrawX As Integer
        Dim nDrawY As Integer
        Dim nItem As Integer
        nItem = 0
        Dim nNewX As Integer
        Dim nNewY As Integer

        For nItem = 0 To Project1.Tasks.Count - 1
            If (nTmpLoc(nItem).nX >= nXLoc) Then
                nXLoc = nTmpLoc(nItem).nX
            End If
            If (nTmpLoc(nItem).nY >= nYLoc) Then
                nYLoc = nTmpLoc(nItem).nY
            End If
        Next
        nDrawX = nStartX + (nDistance * nXLoc) + (nWidth * 2)
        nDrawY = nStartY + (nYDistance * nYLoc) + (nHeight * 2)

        nNewX = Me.Width()
        nNewY = Me.Height()

        If nDrawX > nNewX Then
            nNewX = nDrawX
            picCanvas.Width = nNewX
        End If
        If nDrawY > nNewY Then
            nNewY = nDrawY
            picCanvas.Height = nNewY
        End If

        Dim bit As New Bitmap(nNewX, nNewY, PixelFormat.Format24bppRgb)
        Dim frmView As New PrintDocumentForm(Me)
        frmView.DrawToBitmap(bit, New Rectangle(0, 0, nNewX, nNewY))
        frmView.Show()
        frmView.Activate()
        frmView.BringToFront()
    End Sub

    ''' <summary>
    ''' Public entry for the same preview as the menu handler.
    ''' </summary>
    Public Sub PrintPreviewPERT()
        Dim frmView As PrintDocumentForm
        frmView = New PrintDocumentForm(Me)
        frmView.Show()
        frmView.Activate()
        frmView.BringToFront()
    End Sub

    ''' <summary>
    ''' Counts the dots in a dotted code by cutting the string after each dot found: "1.2.3" gives
    ''' 2, and a code without dots gives 0.
    ''' </summary>
    Private Function CountLevel(ByVal szLevel As String) As Integer
        Dim Idx As Integer = 0
        Dim Cnt As Integer = 0
        Do
            Idx = szLevel.IndexOf(".")
            If Idx >= 0 Then
                Cnt = Cnt + 1
                szLevel = szLevel.Substring(Idx + 1, szLevel.Length - Idx - 1)
            Else
                Return Cnt
            End If
        Loop Until Idx = -1
    End Function

    ''' <summary>
    ''' Forward pass. It needs list(0) to be the synthetic first activity, predecessors earlier in
    ''' the list as GetActivities builds it, and na already set. Each start is raised to the latest
    ''' predecessor finish. Example, with starts at zero: First (duration 0), A (3) after First and
    ''' B (2) after A give First Eet 0, A Est 0 and Eet 3, and B Est 3 and Eet 5.
    ''' </summary>
    Private Shared Function WalkListAhead(ByVal list As Activity()) As Activity()
        list(0).Eet = list(0).Est + list(0).Duration
        Dim p As Integer = 0
        For p = 1 To na - 1
            If list(p).Predecessors IsNot Nothing Then
                Dim act As Activity
                For Each act In list(p).Predecessors
                    If list(p).Est < act.Eet Then
                        list(p).Est = act.Eet
                    End If
                Next
                list(p).Eet = list(p).Est + list(p).Duration
            End If
        Next p
        Return list
    End Function

    ''' <summary>
    ''' This backward pass seeds each activity's Let with the project end, the largest Eet, and
    ''' lowers it to the smallest Lst among its successors, so an activity without successors
    ''' keeps the project end. Continuing the example: B gets Let 5, Lst 3, and A gets Let 3, Lst 0.
    ''' </summary>
    Private Shared Function WalkListAback(ByVal list As Activity()) As Activity()
        Dim nEnd As Double = list.Max(Function(x) x.Eet)
        ' Walks from last to first so successors placed later in the list already have their Lst
        ' when earlier activities read it.
        For p As Integer = na - 1 To 0 Step -1
            list(p).Let = nEnd
            If list(p).Successors IsNot Nothing Then
                Dim act As Activity
                For Each act In list(p).Successors
                    If list(p).Let > act.Lst Then
                        list(p).Let = act.Lst
                    End If
                Next
            End If
            list(p).Lst = list(p).Let - list(p).Duration
        Next
        Return list
    End Function

    ''' <summary>
    ''' Collects activities with zero slack, whose earliest and latest times match at both ends,
    ''' appending each Id at nSizeX and counting up. In the example above all three match, so "0"
    ''' and then the ids of A and B are collected.
    ''' </summary>
    Private Shared Sub CriticalPath(ByVal list As Activity(), ByRef szTmp() As String, ByRef nSizeX As Integer)
        Dim act As Activity
        For Each act In list
            If act.Eet - act.Let = 0 AndAlso act.Est - act.Lst = 0 Then
                szTmp(nSizeX) = act.Id
                nSizeX = nSizeX + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the activity list: slot 0 is a synthetic "First" activity of zero duration, then one
    ''' activity per task without subtasks, in task order. Predecessors come from each task's
    ''' dependencies, and a task with none gets First as its only predecessor, so every chain starts
    ''' from First. On failure it returns Nothing, and the following pass then fails inside
    ''' CriticalPathMethod's handler.
    ''' </summary>
    Private Function GetActivities(ByVal list As Activity()) As Activity()
        Dim nIndex As Integer
        Dim nItem As Integer
        Dim nCount As Integer
        Dim nAlive As Integer
        ' Maps list positions to task positions; its task count plus one slots hold First and at
        ' most every task.
        Dim nTmp(Project1.Tasks.Count) As Integer
        Dim tmpIndex As Activity
        Dim szIndex As String
        Dim tmpItem As Activity
        Dim nTmpCount As Integer
        Dim szValue As String
        Dim tmpValue As Activity
        Dim nValue As Integer
        Try
            nIndex = 0
            nAlive = 0
            nTmp(0) = 0
            nAlive += 1
            For nIndex = 0 To Project1.Tasks.Count - 1

                If Not Project1.Tasks.Item(nIndex).HasSubTasks Then
                    nTmp(nAlive) = nIndex
                    nAlive += 1
                End If
            Next
            nItem = 0
            na = nAlive
            ' The passed-in list is discarded and replaced by one of na entries.
            ReDim list(na - 1)
            For nItem = 0 To na - 1
                tmpIndex = New Activity
                If nItem = 0 Then
                    tmpIndex.Id = "0"
                Else
                    tmpIndex.Id = Project1.Tasks.Item(nTmp(nItem)).IndexString
                End If
                If nItem = 0 Then
                    tmpIndex.Description = "First"
                Else
                    tmpIndex.Description = Project1.Tasks.Item(nTmp(nItem)).Name
                End If
                If nItem = 0 Then
                    tmpIndex.Duration = 0
                Else
                    tmpIndex.Duration = Project1.Tasks.Item(nTmp(nItem)).Duration
                End If
                If Not nItem = 0 Then
                    nCount = Project1.Tasks.Item(nTmp(nItem)).Dependencies.Count
                    If Not nCount = 0 Then
                        ReDim tmpIndex.Predecessors(nCount - 1)
                        For nTmpCount = 0 To nCount - 1
                            szIndex = Project1.Tasks.Item(nTmp(nItem)).Dependencies.Item(nTmpCount).DependentOfTask.IndexString
                            tmpItem = New Activity
                            ' Resolves the predecessor activity from list by its IndexString.
                            ' Entries from nItem onward are not filled yet, so predecessors are
                            ' expected among the activities already built.
                            tmpItem = tmpItem.CheckActivity(list, szIndex, nItem)
                            tmpIndex.Predecessors(nTmpCount) = tmpItem
                            ' The predecessor gets this activity as a successor, and the result is
                            ' stored back at its own position so the backward pass sees the link.
                            list(tmpItem.GetIndex(list, tmpItem, nItem)) = tmpItem.SetSuccessors(tmpItem, tmpIndex)
                        Next nTmpCount
                    Else
                        nCount = 1
                        ReDim tmpIndex.Predecessors(nCount - 1)
                        For nValue = 0 To nCount - 1
                            szValue = "0"
                            tmpValue = New Activity
                            tmpValue = tmpValue.CheckActivity(list, szValue, nItem)
                            tmpIndex.Predecessors(nValue) = tmpValue
                            list(tmpValue.GetIndex(list, tmpValue, nItem)) = tmpValue.SetSuccessors(tmpValue, tmpIndex)
                        Next nValue
                    End If
                End If
                ' Stored only after its predecessors were updated, so this slot stays empty during
                ' its own lookups.
                list(nItem) = tmpIndex
            Next nItem
            GetActivities = list
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString())
            GetActivities = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the stages in the order each depends on: build, forward pass, backward pass, collect.
    ''' Ids are appended from the caller's nSizeX, which GenPERT2 resets to zero. A failure is
    ''' reported and leaves szTmp with whatever was appended, so no box, or only some, are outlined
    ''' red.
    ''' </summary>
    Private Sub CriticalPathMethod(ByRef szTmp() As String, ByRef nSizeX As Integer)
        Dim szResults As String = ""
        Try
            Dim list As Activity()
            list = Nothing
            list = GetActivities(list)
            list = WalkListAhead(list)
            list = WalkListAback(list)
            CriticalPath(list, szTmp, nSizeX)
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString())
        End Try
    End Sub

End Class
