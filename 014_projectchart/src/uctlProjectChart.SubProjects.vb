' Merges a sub-project's chart into the main chart and checks sub-project names against Project1's
' task names. AddSummary copies resources missing by name, appends copies of the tasks, points
' their assignments at the main view's resources, indents them from their WBS codes and rebuilds
' dependencies. Last, it empties the source view's task list. CheckSubProjectExist and
' CheckProjectExist match names with plain string equality against Project1's tasks.
Imports eWBSLib
Imports System.data.oledb
Imports System.Threading
Imports jaltavan.pert
Imports DlhSoft.ProjectManagement.Framework
Imports System
Imports System.xml
Imports DlhSoft.ProjectManagement.ControlLibrary

Partial Public Class uctlProjectChart
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Copies pvTmp into ProjectView1 and returns no value. The main view's start only moves
    ''' earlier, never later.
    ''' </summary>
    Private Function AddSummary(ByRef pvTmp As DlhSoft.ProjectManagement.ControlLibrary.ProjectView, ByRef ProjectView1 As DlhSoft.ProjectManagement.ControlLibrary.ProjectView)
        ' Khai bo cc ton bin
        Dim i, j, k, m, n, p As Integer
        Dim bExistResource As Boolean = False
        Dim rsAssignment As Assignment    'Phn cng
        Dim rsTempTaskCollection As TaskCollection
        Dim nNumSubString As Integer
        Dim rsResource As Resource
        Dim tskAssignmentTask As Task
        Dim nNumOfSubTask As Integer

        rsTempTaskCollection = pvTmp.Project.Tasks
        ' Set ProjectView1.Summary.Start = mc thi gian ca cng vic u tin?

        If ProjectView1.Project.Start >= pvTmp.Project.Start Then
            ProjectView1.Project.Start = pvTmp.Project.Start
        End If
        ProjectView1.ScaleType = ScaleType.Month
        ' Cp nhp cc ti nguyn ri  vo projectview1.
        For i = 0 To pvTmp.Project.Resources.Count - 1
            ' Resources are matched by name only, so an existing same-named resource keeps its own
            ' costs and notes.
            bExistResource = False
            For j = 0 To ProjectView1.Project.Resources.Count - 1
                If pvTmp.Project.Resources(i).Name = ProjectView1.Project.Resources(j).Name Then
                    bExistResource = True
                    Exit For
                End If
            Next
            If bExistResource = False Then
                rsResource = ProjectView1.Project.Resources.AddNew
                rsResource.Name = pvTmp.Project.Resources(i).Name
                rsResource.Notes = pvTmp.Project.Resources(i).Notes
                rsResource.WorkHourCost = pvTmp.Project.Resources(i).WorkHourCost
                rsResource.OvertimeWorkSupplementalHourCost = pvTmp.Project.Resources(i).OvertimeWorkSupplementalHourCost
                rsResource.Functions = pvTmp.Project.Resources(i).Functions
            End If
        Next

        ' Append vo danh sach projectview1.
        ' tm tt ccctask.
        For i = 0 To pvTmp.Project.Tasks.Count - 1
            tskAssignmentTask = ProjectView1.Project.Tasks.AddNew
            tskAssignmentTask.Start = pvTmp.Project.Tasks(i).Start
            tskAssignmentTask.Duration = pvTmp.Project.Tasks(i).Duration
            tskAssignmentTask.Estimation = pvTmp.Project.Tasks(i).Estimation
            tskAssignmentTask.Milestone = pvTmp.Project.Tasks(i).Milestone
            tskAssignmentTask.Name = pvTmp.Project.Tasks(i).Name
            tskAssignmentTask.Finish = pvTmp.Project.Tasks(i).Finish
            tskAssignmentTask.Notes = pvTmp.Project.Tasks(i).Notes
            tskAssignmentTask.PercentCompleted = pvTmp.Project.Tasks(i).PercentCompleted
            tskAssignmentTask.Status = pvTmp.Project.Tasks(i).Status
            tskAssignmentTask.Tag = pvTmp.Project.Tasks(i).Tag
            For j = 0 To pvTmp.Project.Tasks(i).Assignments.Count - 1
                rsAssignment = tskAssignmentTask.Assignments.AddNew
                ' The source resource is set first, then swapped for the same-named resource in
                ' ProjectView1. The loop above added every missing name, so a match is normally
                ' found.
                rsAssignment.Resource = pvTmp.Project.Tasks(i).Assignments(j).Resource
                For k = 0 To ProjectView1.Project.Resources.Count - 1
                    If ProjectView1.Project.Resources(k).Name = pvTmp.Project.Tasks(i).Assignments(j).Resource.Name Then
                        rsAssignment.Resource = ProjectView1.Project.Resources(k)
                        Exit For
                    End If
                Next
            Next
        Next

        ' This is the main view's task count before appending, so the copy of source task i sits
        ' at i + nNumOfSubTask. For example, 5 existing tasks and 3 source tasks put the copies at
        ' 5, 6 and 7.
        nNumOfSubTask = ProjectView1.Project.Tasks.Count - pvTmp.Project.Tasks.Count

        For i = 0 To pvTmp.Project.Tasks.Count - 1
            p = 1
            nNumSubString = 0
            Dim szWbsCode As String = pvTmp.Project.Tasks.Item(i).WbsCode
            tskAssignmentTask = ProjectView1.Project.Tasks(i + nNumOfSubTask)
            ' Counts the dots in the WBS code to get the nesting depth. "1.2.3" finds a dot at 1
            ' and leaves "2.3", then a dot at 1 and leaves "3", then none: 2 dots, so 2 indents. A
            ' code that starts with "." stops at once with a count of 0.
            While p > 0
                p = szWbsCode.IndexOf(".")
                If p <= 0 Then Exit While  ' Nhy ra khi gp d liu khng hp l

                nNumSubString = nNumSubString + 1
                szWbsCode = szWbsCode.Substring(p + 1, szWbsCode.Length - p - 1)
            End While
            If nNumSubString > 0 Then
                For m = 1 To nNumSubString
                    ProjectView1.Project.Tasks(i + nNumOfSubTask).IncreaseIndent()
                Next
            End If
            ' Dependencies are matched by predecessor name among the appended tasks only. Every
            ' appended task with that name gets a dependency, so duplicate names add several.
            For j = 0 To pvTmp.Project.Tasks(i).Dependencies.Count - 1
                For k = nNumOfSubTask To ProjectView1.Project.Tasks.Count - 1
                    If ProjectView1.Project.Tasks(k).Name = pvTmp.Project.Tasks(i).Dependencies(j).DependentOfTask.Name Then
                        tskAssignmentTask.Dependencies.Add(New Dependency(ProjectView1.Project.Tasks(k)))
                    End If
                Next
            Next
        Next
        ' This second pass gives one indent to tasks whose WBS code has no dot, the top-level
        ' tasks the first pass left unindented.
        For i = 0 To pvTmp.Project.Tasks.Count - 1
            p = 1
            nNumSubString = 0
            Dim szWbsCode As String = pvTmp.Project.Tasks.Item(i).WbsCode
            tskAssignmentTask = ProjectView1.Project.Tasks(i + nNumOfSubTask)
            While p > 0
                p = szWbsCode.IndexOf(".")
                If p <= 0 Then Exit While
                nNumSubString = nNumSubString + 1
                szWbsCode = szWbsCode.Substring(p + 1, szWbsCode.Length - p - 1)
            End While
            If (nNumSubString = 0) Then
                ProjectView1.Project.Tasks(i + nNumOfSubTask).IncreaseIndent()
            End If
        Next
        ' Runs after every read of pvTmp, because the loops above index its tasks.
        pvTmp.Project.Tasks.Clear()
    End Function

    ''' <summary>
    ''' Keeps only the names that match a task in Project1, in their original order and with
    ''' duplicates kept. nSize is set to the new count, and szProjects is replaced.
    ''' </summary>
    Public Sub CheckSubProjectExist(ByRef nSize As Integer, ByRef szProjects() As String)
        ' Nu c b iu kin di tro nh trong chui l gi tr khng hp l th  xa n ri.
        Dim j As Integer
        Dim i As Integer
        Dim n As Integer
        Dim insProject() As String

        ' Khai bo cc bin
        n = 0
        ' Gives nSize + 1 slots; the kept names fill the front and the rest stay Nothing. An empty
        ' input leaves nSize at 0.
        ReDim insProject(nSize)
        Dim bExistSubProject As Boolean
        bExistSubProject = False

        For i = 0 To nSize - 1
            For j = 0 To Project1.Project.Tasks.Count - 1
                If szProjects(i) = Project1.Project.Tasks(j).Name Then
                    insProject(n) = szProjects(i)
                    n = n + 1
                    Exit For
                End If
            Next
        Next
        nSize = n
        szProjects = insProject
    End Sub

    ''' <summary>
    ''' Scans Project1's tasks in order and stops at the first name match. It returns False when
    ''' there are no tasks.
    ''' </summary>
    Public Function CheckProjectExist(ByVal szProject As String) As Boolean
        Dim j As Integer
        For j = 0 To Project1.Project.Tasks.Count - 1
            If szProject = Project1.Project.Tasks.Item(j).Name Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
