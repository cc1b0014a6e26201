Imports System.Reflection
Imports DlhSoft.ProjectManagement.Framework
Imports jaltavan.pert
Imports Xunit

''' <summary>
''' The PERT network of a small project, through PERT's own critical path code: B (2 days) and
''' A (3 days) have no predecessors, and C (4 days) follows both, so A and C are critical. Then
''' the network as the chart panel draws it on its Network tab, from ProjectChartTests' P1.
''' </summary>
Public Class PertTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Private Shared Function SmallProject() As Project
        Dim pro As New Project
        pro.Start = New DateTime(2024, 1, 1)
        Dim a As New Task("A"), b As New Task("B"), c As New Task("C")
        a.Duration = "3"
        b.Duration = "2"
        c.Duration = "4"
        pro.Tasks.Add(b)
        pro.Tasks.Add(a)
        pro.Tasks.Add(c)
        c.Dependencies.Add(New Dependency(a))
        c.Dependencies.Add(New Dependency(b))
        Return pro
    End Function

    ''' <summary>The boxes of the network, in drawing order.</summary>
    Private Shared Function Boxes(pert As PERT) As IEnumerable(Of DrawableRectangle)
        Return CType(GetType(PERT).GetField("m_Picture", Flags).GetValue(pert), DrawablePicture).Drawables.OfType(Of DrawableRectangle)()
    End Function

    ''' <summary>The task names in the red (critical) boxes: the second line of each label.</summary>
    Private Shared Function RedNames(pert As PERT) As String()
        Return Boxes(pert).Where(Function(r) r.ForeColor = Color.Red).Select(Function(r) r.Label.Split(ControlChars.Lf)(1).TrimEnd(ControlChars.Cr)).ToArray()
    End Function

    <Fact>
    Public Sub ForwardAndBackwardPassesGiveTimesAndCriticalPath()
        Dim pert As New PERT
        pert.Project1 = SmallProject()
        Dim t As Type = GetType(PERT)
        Dim list As Activity() = t.GetMethod("GetActivities", Flags).Invoke(pert, New Object() {Nothing})
        list = t.GetMethod("WalkListAhead", Flags).Invoke(Nothing, New Object() {list})
        list = t.GetMethod("WalkListAback", Flags).Invoke(Nothing, New Object() {list})

        ' Id, Est, Eet, Lst, Let per activity; "0" is the start node.
        Dim times = list.Select(Function(x) String.Format("{0}:{1},{2},{3},{4}", x.Id, x.Est, x.Eet, x.Lst, x.Let)).ToArray()
        Assert.Equal(New String() {"0:0,0,0,0", "1:0,2,1,3", "2:0,3,0,3", "3:3,7,3,7"}, times)

        Dim args As Object() = {list, New String(list.Length) {}, 0}
        t.GetMethod("CriticalPath", Flags).Invoke(Nothing, args)
        Dim critical As String() = CType(args(1), String()).Take(CInt(args(2))).ToArray()
        Assert.Equal(New String() {"0", "2", "3"}, critical)
    End Sub

    <Fact>
    Public Sub GenPERT2DrawsTheCriticalTasksInRed()
        Dim pert As New PERT
        pert.Project1 = SmallProject()
        pert.GenPERT2()
        Assert.Equal(New String() {"A", "C"}, RedNames(pert))
    End Sub

    ''' <summary>
    ''' P1 (Sketch 4d, Review 1d after it, Build 5d after Review, Ship 1d unlinked): the chain
    ''' Sketch, Review, Build is critical; Ship, which has slack, is not.
    ''' </summary>
    <Fact>
    Public Sub ChartNetworkMarksTheLongestChainCritical()
        Dim c = ProjectChartTests.GeneratedChart(NewMainForm())
        ProjectChartTests.ShowTab(c, 3)
        Assert.Equal({"Sketch", "Review", "Build"}, RedNames(c.Pert1))
    End Sub

    ''' <summary>
    ''' P1 with Ship also after Review, so Review has two top-level successors, and eight tasks
    ''' chained after Build: each task has a slot of its own, and the canvas reaches the last box.
    ''' </summary>
    <Fact>
    Public Sub ChartNetworkGivesEachTaskItsOwnSlotWithinTheCanvas()
        Dim c = ProjectChartTests.GeneratedChart(NewMainForm())
        Dim tasks = c.Project1.Project.Tasks
        tasks(4).Dependencies.Add(New Dependency(tasks(2)))
        For i = 1 To 8
            tasks.Add(New Task("T" & i))
            tasks(tasks.Count - 1).Dependencies.Add(New Dependency(tasks(tasks.Count - 2)))
        Next
        ProjectChartTests.ShowTab(c, 3)
        Dim slots = Boxes(c.Pert1).Select(Function(r) r.Bounds).Distinct().ToArray()
        Assert.Equal(tasks.Count, slots.Length)
        Assert.InRange(slots.Max(Function(r) r.Right), 0, c.Pert1.Controls(0).Width)
    End Sub

    ''' <summary>
    ''' On the shown form, P1 with five more rows (Gn and its child Cn), scrolled down 300 px:
    ''' Edit Task from the right-click menu opens the box right-clicked. Then the last two rows are
    ''' deleted and the tab drawn again, and the pointer moves from C1 to C2: C1 loses its highlight.
    ''' </summary>
    <Fact>
    Public Sub ChartNetworkEditsAndHighlightsTheBoxUnderTheMouse()
        Dim f = ShownMainForm()
        Dim c = ProjectChartTests.GeneratedChart(f)
        Dim tasks = c.Project1.Project.Tasks
        For i = 1 To 5
            tasks.Add(New Task("G" & i))
            tasks.Add(New Task("C" & i))
            tasks(tasks.Count - 1).IncreaseIndent()
        Next
        c.JaltavanTabControl1.SelectedIndex = 3
        c.Pert1.AutoScrollPosition = New Point(0, 300)
        Dim canvas = c.Pert1.Controls(0).Controls(0)
        Dim at = Function(name As String) Boxes(c.Pert1).First(Function(r) r.Label.Contains(name)).Bounds.Location + New Size(40, 10)
        Dim hover = Sub(name As String) CallPrivate(canvas, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, at(name).X, at(name).Y, 0))
        Dim opened As String = Nothing
        WhenShown(Of TaskView)(Sub(d)
                                   opened = d.TmpTask.Name
                                   d.Close()
                               End Sub)
        CallPrivate(canvas, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, at("C5").X, at("C5").Y, 0))
        ' The pointer then goes onto Edit Task, below and right of where the menu opened.
        Cursor.Position = canvas.PointToScreen(at("C5") + New Size(40, 12))
        canvas.ContextMenuStrip.Items(0).PerformClick()
        Assert.Equal("C5", opened)
        hover("C4")
        For i = 1 To 4
            tasks.RemoveAt(tasks.Count - 1)
        Next
        c.JaltavanTabControl1.SelectedIndex = 0
        c.JaltavanTabControl1.SelectedIndex = 3
        hover("C1")
        hover("C2")
        Assert.Equal(Color.White, Boxes(c.Pert1).Last(Function(r) r.Label.Contains("C1")).FillColor)
        f.Dispose()
    End Sub
End Class
