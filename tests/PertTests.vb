Imports System.Reflection
Imports DlhSoft.ProjectManagement.Framework
Imports jaltavan.pert
Imports Xunit

''' <summary>
''' The PERT network of a small project, through PERT's own critical path code: B (2 days) and
''' A (3 days) have no predecessors, and C (4 days) follows both, so A and C are critical.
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
        Dim picture As DrawablePicture = GetType(PERT).GetField("m_Picture", Flags).GetValue(pert)
        Dim red = picture.Drawables.OfType(Of DrawableRectangle)() _
            .Where(Function(r) r.ForeColor = Color.Red) _
            .Select(Function(r) r.Label.Split(ControlChars.Lf)(1).TrimEnd(ControlChars.Cr)).ToArray()
        Assert.Equal(New String() {"A", "C"}, red)
    End Sub
End Class
