' Merges several project chart XML files into the one view ProjectView1. GenerateCharts loads each
' file into pvTmp, which serves only as a staging view. It copies the file's resources by name,
' appends its tasks, rebuilds nesting from dotted WBS codes and relinks dependencies by task name.
' On Load a one-second timer fires once and merges every file named in szProject. The Open menu
' merges more files one at a time, and the other menu items change the timeline scale, show a
' print preview or close the form.
Imports DlhSoft.ProjectManagement.Framework
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports System.Windows.Forms

Public Class MergeCharts
    ''' <summary>
    ''' Number of entries in szProject that Timer1_Tick merges; entries 0 to nProject - 1 are read.
    ''' </summary>
    Public nProject As Integer
    Public szProject(nProject) As String
    ''' <summary>
    ''' Guards Timer1_Tick so the automatic merge runs on the first tick only.
    ''' </summary>
    Private bDone As Boolean = False
    ' The data folder that the project picker leaves in App.gtxt_ProjectPath, taken at Load.
    Private szDataPath As String

    'Generate the charts
    '**************************************************************
    Private Sub GenerateCharts(ByVal szProjectName As String)
        Dim asgn As Assignment
        Dim bFound As Boolean = False

        ' The file is loaded into pvTmp and its data is copied out of it, so ProjectView1 keeps
        ' what earlier calls merged.
        pvTmp.FileName = szProjectName
        pvTmp.Open(szProjectName, False)

        Dim itaskTmp As Integer
        Dim itaskTmpbar As Integer
        Dim n As Integer
        Dim offset As Integer
        Dim i As Integer
        Dim j As Integer
        Dim resource As Resource
        Dim taskTmp As TaskCollection
        taskTmp = pvTmp.Project.Tasks

        ' The merged start only moves earlier. If ProjectView1 starts on 1 March and the file on 1
        ' February, the start becomes 1 February; a later file start leaves it unchanged.
        If ProjectView1.Project.Start >= pvTmp.Project.Start Then
            ProjectView1.Project.Start = pvTmp.Project.Start
        End If

        ' Each merge resets the scale to quarters, overriding any scale chosen from the menu
        ' before.
        ProjectView1.ScaleType = DlhSoft.ProjectManagement.ControlLibrary.ScaleType.ByQuarter

        ' Resources are matched by Name. A name already in ProjectView1 is reused and the file's
        ' notes and costs for it are not copied. A name repeated inside one file is added once.
        For i = 0 To pvTmp.Project.Resources.Count - 1 Step 1
            bFound = False
            For j = 0 To ProjectView1.Project.Resources.Count - 1 Step 1
                If pvTmp.Project.Resources(i).Name = ProjectView1.Project.Resources(j).Name Then
                    bFound = True
                    Exit For
                End If
            Next j

            If bFound = False Then
                resource = ProjectView1.Project.Resources.AddNew
                resource.Name = pvTmp.Project.Resources(i).Name
                resource.Notes = pvTmp.Project.Resources(i).Notes
                resource.WorkHourCost = pvTmp.Project.Resources(i).WorkHourCost
                resource.OvertimeWorkSupplementalHourCost = pvTmp.Project.Resources(i).OvertimeWorkSupplementalHourCost
                resource.Functions = pvTmp.Project.Resources(i).Functions
            End If
        Next i

        Dim t As Task

        'Add all task into the ProjectView1
        For i = 0 To pvTmp.Project.Tasks.Count - 1 Step 1

            ' Tasks are appended in file order, so file task i lands at index i + offset. Both
            ' later loops depend on that mapping.
            t = ProjectView1.Project.Tasks.AddNew

            t.Start = pvTmp.Project.Tasks(i).Start
            t.Duration = pvTmp.Project.Tasks(i).Duration
            t.Estimation = pvTmp.Project.Tasks(i).Estimation
            t.Milestone = pvTmp.Project.Tasks(i).Milestone
            t.Name = pvTmp.Project.Tasks(i).Name
            t.Finish = pvTmp.Project.Tasks(i).Finish

            ' WBS codes that contain a dot are not copied. The nesting they express is rebuilt
            ' below with IncreaseIndent.
            If pvTmp.Project.Tasks(i).WbsCode.IndexOf(".") = -1 Then
                t.WbsCode = pvTmp.Project.Tasks(i).WbsCode
            End If
            t.Notes = pvTmp.Project.Tasks(i).Notes
            t.PercentCompleted = pvTmp.Project.Tasks(i).PercentCompleted
            t.Status = pvTmp.Project.Tasks(i).Status
            For j = 0 To pvTmp.Project.Tasks(i).Assignments.Count - 1 Step 1
                asgn = t.Assignments.AddNew
                ' Resources were merged by name above, so this lookup takes the first ProjectView1
                ' resource with the assigned resource's name.
                For n = 0 To ProjectView1.Project.Resources.Count - 1 Step 1
                    If ProjectView1.Project.Resources(n).Name = pvTmp.Project.Tasks(i).Assignments(j).Resource.Name Then
                        asgn.Resource = ProjectView1.Project.Resources(n)
                        Exit For
                    End If
                Next n
            Next j
        Next i
        ' Index of the first task added by this call. With 10 tasks already merged and a file of
        ' 4, this is 14 - 4 = 10, and the new tasks are 10 to 13.
        offset = ProjectView1.Project.Tasks.Count - pvTmp.Project.Tasks.Count 'assign the offset to the number of tasks

        'Start to indent and dependencies for the task.
        For itaskTmp = 0 To pvTmp.Project.Tasks.Count - 1 Step 1
            Dim found As Integer = 1
            Dim iCount As Integer = 0
            Dim szString As String = pvTmp.Project.Tasks(itaskTmp).WbsCode
            Dim tsk As Task = ProjectView1.Project.Tasks(itaskTmp + offset)
            ' Counts the dots in the WBS code to get the nesting depth; "2.3.1" gives 2. A dot at
            ' index 0 ends the count, because IndexOf then returns 0.
            While found > 0
                found = szString.IndexOf(".")
                If found > 0 Then
                    iCount = iCount + 1
                    szString = szString.Substring(found + 1, szString.Length - found - 1)
                Else
                    Exit While
                End If
            End While
            If iCount > 0 Then
                For n = 1 To iCount Step 1

                    ' Indents are applied in task order, so each task is nested under the tasks
                    ' before it, which already have their levels.
                    ProjectView1.Project.Tasks(itaskTmp + offset).IncreaseIndent()
                Next n
            End If
            'Set the dependencies
            For itaskTmpbar = 0 To pvTmp.Project.Tasks(itaskTmp).Dependencies.Count - 1 Step 1
                ' Only tasks added by this call are searched, so a dependency never links to a
                ' task from an earlier merged file. Every added task with the matching name
                ' becomes a predecessor, so duplicate names give several dependencies.
                For n = offset To ProjectView1.Project.Tasks.Count - 1 Step 1
                    If ProjectView1.Project.Tasks(n).Name = pvTmp.Project.Tasks(itaskTmp).Dependencies(itaskTmpbar).DependentOfTask.Name Then
                        tsk.Dependencies.Add(New DlhSoft.ProjectManagement.Framework.Dependency(ProjectView1.Project.Tasks(n)))
                    End If
                Next n
            Next itaskTmpbar

        Next itaskTmp
        ' Empties the staging tasks before the next file is loaded. Resources in pvTmp are not
        ' cleared here.
        pvTmp.Project.Tasks.Clear()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim result As DialogResult
        Dim openfileDialog As OpenFileDialog = New OpenFileDialog()
        ' Offers only files whose names end in _chart.xml, the same naming the automatic merge
        ' builds.
        openfileDialog.Filter = "(*_chart.xml)|*_chart.xml"
        result = openfileDialog.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            GenerateCharts(openfileDialog.FileName)
        End If
    End Sub

    Private Sub MergeCharts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'sets the true for attribute in DlhSoft class library
        'Parent Form
        pvTmp.AllowGanttChartTaskDrag = True
        pvTmp.AllowEditForm = False
        pvTmp.UseDataGridViewColumnHeaderContextMenu = True
        pvTmp.UseDataGridViewRowHeaderContextMenu = True
        pvTmp.SplitRemainingWorkToolStripButtonVisible = True
        pvTmp.EditPanelToolStripButtonsVisible = True
        pvTmp.LevelResourcesToolStripButtonVisible = True
        pvTmp.FindToolStripButtonVisible = True
        pvTmp.PrintToolStripButtonVisible = False

        ProjectView1.AllowGanttChartTaskDrag = True
        ProjectView1.AllowEditForm = False
        ProjectView1.UseDataGridViewColumnHeaderContextMenu = True
        ProjectView1.UseDataGridViewRowHeaderContextMenu = True
        ProjectView1.SplitRemainingWorkToolStripButtonVisible = True
        ProjectView1.EditPanelToolStripButtonsVisible = True
        ProjectView1.LevelResourcesToolStripButtonVisible = True
        ProjectView1.FindToolStripButtonVisible = True
        ProjectView1.PrintToolStripButtonVisible = False

        szDataPath = App.gtxt_ProjectPath
        ' The automatic merge runs from the first tick, one second after Load, instead of inside
        ' Load itself.
        Timer1.Interval = 1000
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If bDone = False Then
            ' The flag is set and the timer stopped before the loop, so a merge that takes longer
            ' than the interval is not started again by a later tick.
            bDone = True
            Timer1.Stop()
            Dim i As Integer
            For i = 0 To nProject - 1 Step 1
                ' For a project "A" this reads <DataPath>\local\A\A_chart.xml (\remote\ online), the
                ' same naming the Open dialog filter expects.
                Dim FileName As String = szDataPath + IIf(App.gtxt_CurrentMode = "Online", "\remote\", "\local\") + szProject(i) + "\" + szProject(i) + "_chart.xml"

                Me.GenerateCharts(FileName)

            Next i
            bDone = True
            Timer1.Stop()
            Timer1.Enabled = False
            Exit Sub
        End If
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ' Both views are disposed before the form closes.
        ProjectView1.Dispose()
        pvTmp.Dispose()
        Me.Close()
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        ProjectView1.PrintPreview()
    End Sub

    Private Sub ByWeekToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByWeekToolStripMenuItem.Click
        ' Like the other scale items, this changes only ProjectView1. The next merge sets the
        ' scale back to quarters.
        ProjectView1.ScaleType = DlhSoft.ProjectManagement.ControlLibrary.ScaleType.ByWeek
    End Sub

    Private Sub ByMonthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByMonthToolStripMenuItem.Click
        ProjectView1.ScaleType = DlhSoft.ProjectManagement.ControlLibrary.ScaleType.ByMonth
    End Sub

    Private Sub ByQuarterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByQuarterToolStripMenuItem.Click
        ProjectView1.ScaleType = DlhSoft.ProjectManagement.ControlLibrary.ScaleType.ByQuarter
    End Sub

    Private Sub ByYearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByYearToolStripMenuItem.Click
        ProjectView1.ScaleType = DlhSoft.ProjectManagement.ControlLibrary.ScaleType.ByYear
    End Sub
End Class
