' Fills ten caller-supplied strings with a project summary. Most values come straight from the
' chart's project object, total cost from the project Tag, and budget from a summary loaded from
' szDocPath. The actual start and finish are the earliest and latest dates found across all task
' Tags. gdResourceReload runs before the Tag is read for cost.
Imports DlhSoft.ProjectManagement.Framework


Partial Public Class uctlProjectChart
    Inherits System.Windows.Forms.UserControl

    Public Sub GetProjectDetails(ByRef szPercentage As String, ByRef szEstimatedDelay As String, ByRef szProjectStatus As String, ByRef szStart As String, ByRef szFinish As String, ByRef szRemainingWork As String, ByRef szTotalCost As String, ByRef szBudget As String, ByRef szActualStart As String, ByRef szActualFinish As String)
        szPercentage = Project1.Project.PercentCompletedString
        szEstimatedDelay = Project1.Project.EstimatedDelayString
        szProjectStatus = Project1.Project.StatusString
        szRemainingWork = Project1.Project.RemainingWorkString
        szStart = Project1.Project.StartString
        szFinish = Project1.Project.FinishString
        gdResourceReload()
        szTotalCost = CStr(Project1.Project.Tag)
        Dim szSummary() As String
        Dim tmpActualStartdt, tmpActualFinishdt As Date
        Dim tmpCount As Integer = 0
        Dim tmpActualFinish As String = ""
        Dim tmpActualStart As String = ""

        ' Scans every task. A task whose Tag holds no date adds nothing, so if no task has a date,
        ' both results stay empty strings.
        For tmpCount = 0 To Project1.Project.Tasks.Count - 1
            ' szActualStart and szActualFinish serve as per-task scratch here and are overwritten
            ' with the aggregated values after the loop.
            szActualStart = kpmslib.RetrieveXMLString("actualstart", CStr(Project1.Project.Tasks(tmpCount).Tag), "[", "]")
            szActualFinish = kpmslib.RetrieveXMLString("actualfinish", CStr(Project1.Project.Tasks(tmpCount).Tag), "[", "]")
            If szActualStart <> "" Then
                tmpActualStartdt = Convert.ToDateTime(szActualStart)
                ' The first date found seeds the running minimum, and the comparison below then
                ' leaves it unchanged. For example, starts of 3/1 then 2/1 keep 2/1.
                If tmpActualStart = "" Then
                    tmpActualStart = tmpActualStartdt.ToString()
                End If
                If tmpActualStartdt < Convert.ToDateTime(tmpActualStart) Then
                    tmpActualStart = tmpActualStartdt.ToString()
                End If
            End If
            If szActualFinish <> "" Then
                tmpActualFinishdt = Convert.ToDateTime(szActualFinish)
                If tmpActualFinish = "" Then
                    tmpActualFinish = tmpActualFinishdt.ToString()
                End If
                ' Keeps the latest finish, mirroring the start logic.
                If tmpActualFinishdt > Convert.ToDateTime(tmpActualFinish) Then
                    tmpActualFinish = tmpActualFinishdt.ToString()
                End If
            End If

        Next
        szActualStart = tmpActualStart
        szActualFinish = tmpActualFinish
        ' Gives LoadSummary thirteen slots (0 to 12) to fill; index 8 supplies the budget.
        ReDim szSummary(12)
        LoadSummary(szDocPath, szSummary)
        szBudget = szSummary(8)
    End Sub

End Class
