' Stand-in for the outside project-management library, which can't be had. Written from the
' program's calls: the project with its tasks, resources and working-week schedule, the
' project-wide figures and their string forms, and the scheduling pass that places every task.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace DlhSoft.ProjectManagement.Framework

    Public Enum StatusType
        NotStarted = 0
        InProgress = 1
        Completed = 2
        ' The other name callers use for a finished task.
        Success = 2
    End Enum

    Public Class Project
        Private _start As Date = Date.Today
        Private _computed As Integer = -1
        ' Raised by every change; views and the scheduling pass compare it with what they last saw.
        Friend Version As Integer

        Public Property Name As String = ""
        Public Property Notes As String = ""
        Public Property Tag As Object
        Public ReadOnly Property Tasks As TaskCollection
        Public ReadOnly Property Resources As ResourceCollection
        Public ReadOnly Property Schedule As New Schedule

        Public Sub New()
            Tasks = New TaskCollection(Me)
            Resources = New ResourceCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property Start As Date
            Get
                Return _start
            End Get
            Set(ByVal value As Date)
                _start = value
                Touch()
            End Set
        End Property

        Public ReadOnly Property Finish As Date
            Get
                Ensure()
                Dim f As Date = _start
                For Each t As Task In Tasks
                    If t.cFinish > f Then f = t.cFinish
                Next
                Return f
            End Get
        End Property

        ''' <summary>Working days from the project start to the last finish.</summary>
        Public ReadOnly Property Duration As Double
            Get
                Dim cal = Schedule.WeekdaySchedules
                If cal.DayDuration <= 0 Then Return 0
                Return Math.Round(cal.WorkBetween(_start, Finish) / cal.DayDuration, 2)
            End Get
        End Property

        Public ReadOnly Property CompletedWork As Double
            Get
                Dim sum As Double = 0
                For Each t In LeafTasks()
                    sum += t.CompletedWork
                Next
                Return Math.Round(sum, 2)
            End Get
        End Property

        Public ReadOnly Property PercentCompleted As Double
            Get
                Dim work As Double = 0, done As Double = 0
                For Each t In LeafTasks()
                    work += t.Work
                    done += t.CompletedWork
                Next
                If work <= 0 Then Return 0
                Return Math.Round(done / work * 100, 2)
            End Get
        End Property

        ''' <summary>
        ''' Working days by which the plan is expected to overrun: for each unfinished task, the
        ''' work left counted from now when now is past what the done work covers, or the finish
        ''' beyond its finish constraint. The largest over all tasks.
        ''' </summary>
        Public ReadOnly Property EstimatedDelay As Double
            Get
                Dim cal = Schedule.WeekdaySchedules
                If cal.DayDuration <= 0 Then Return 0
                Dim now As Date = Date.Now
                Dim delay As Double = 0
                For Each t In LeafTasks()
                    Dim hours As Double = 0
                    If Not t.Milestone AndAlso t.PercentCompleted < 100 Then
                        Dim doneUntil As Date = cal.AddWork(t.Start, t.CompletedWork)
                        If now > doneUntil Then
                            Dim expected As Date = cal.AddWork(cal.NextWorkStart(now), t.RemainingWork)
                            hours = cal.WorkBetween(t.Finish, expected)
                        End If
                    End If
                    If t.FinishConstraint <> Date.MinValue Then hours = Math.Max(hours, cal.WorkBetween(t.FinishConstraint, t.Finish))
                    delay = Math.Max(delay, hours / cal.DayDuration)
                Next
                Return Math.Round(delay, 2)
            End Get
        End Property

        Public ReadOnly Property StartString As String
            Get
                Return Figures.DateText(_start)
            End Get
        End Property

        Public ReadOnly Property FinishString As String
            Get
                Return Figures.DateText(Finish) & If(IsEstimated(), "?", "")
            End Get
        End Property

        Public ReadOnly Property DurationString As String
            Get
                Return Figures.Number(Duration) & "d" & If(IsEstimated(), "?", "")
            End Get
        End Property

        Public ReadOnly Property CompletedWorkString As String
            Get
                Return Figures.Number(CompletedWork) & "h"
            End Get
        End Property

        Public ReadOnly Property RemainingWorkString As String
            Get
                Dim sum As Double = 0
                For Each t In LeafTasks()
                    sum += t.RemainingWork
                Next
                Return Figures.Number(sum) & "h"
            End Get
        End Property

        Public ReadOnly Property PercentCompletedString As String
            Get
                Return Figures.Number(PercentCompleted) & "%"
            End Get
        End Property

        Public ReadOnly Property EstimatedDelayString As String
            Get
                Return Figures.Number(EstimatedDelay) & "d"
            End Get
        End Property

        ''' <summary>Completed when every task is, Not Started when none has begun; milestones
        ''' are left out.</summary>
        Public ReadOnly Property StatusString As String
            Get
                Dim all As Boolean = True, none As Boolean = True
                For Each t In LeafTasks().FindAll(Function(x) Not x.Milestone)
                    If t.Status <> StatusType.Completed Then all = False
                    If t.Status <> StatusType.NotStarted Then none = False
                Next
                If none Then Return Figures.StatusText(StatusType.NotStarted)
                If all Then Return Figures.StatusText(StatusType.Completed)
                Return Figures.StatusText(StatusType.InProgress)
            End Get
        End Property

        ''' <summary>Drops the computed schedule; the next read places the tasks again.</summary>
        Public Sub ClearCache()
            _computed = -1
        End Sub

        Private Function IsEstimated() As Boolean
            For Each t As Task In Tasks
                If t.Estimation Then Return True
            Next
            Return False
        End Function

        Friend Function LeafTasks() As List(Of Task)
            Ensure()
            Dim list As New List(Of Task)
            For Each t As Task In Tasks
                If Not t.cHasSub Then list.Add(t)
            Next
            Return list
        End Function

        Friend Sub Touch()
            Version += 1
        End Sub

        Friend Sub Ensure()
            If _computed = Version Then Return
            _computed = Version
            Recompute()
        End Sub

        ''' <summary>
        ''' Works out the outline (parent, summary flag, WBS code) from the indent levels, then
        ''' places leaf tasks after their predecessors and stretches summaries over their children,
        ''' repeating until nothing moves, so predecessors may stand anywhere in the list.
        ''' </summary>
        Private Sub Recompute()
            Dim n As Integer = Tasks.Count
            Dim cal As WeekSchedule = Schedule.WeekdaySchedules
            Dim topCount As Integer = 0
            Dim childCount As New Dictionary(Of Task, Integer)
            Dim openParents As New List(Of Task)
            For i As Integer = 0 To n - 1
                Dim t As Task = Tasks(i)
                t.cIndex = i
                t.cParent = Nothing
                For j As Integer = openParents.Count - 1 To 0 Step -1
                    If openParents(j).indent < t.indent Then t.cParent = openParents(j) : Exit For
                Next
                openParents.RemoveAll(Function(p) p.indent >= t.indent)
                openParents.Add(t)
                t.cHasSub = i + 1 < n AndAlso Tasks(i + 1).indent > t.indent
                Dim code As String
                If t.cParent Is Nothing Then
                    topCount += 1
                    code = topCount.ToString()
                Else
                    Dim c As Integer = 0
                    childCount.TryGetValue(t.cParent, c)
                    childCount(t.cParent) = c + 1
                    code = t.cParent.cWbs & "." & (c + 1).ToString()
                End If
                t.cWbs = If(t.wbs <> "", t.wbs, code)
                t.cStart = Date.MinValue
                t.cFinish = Date.MinValue
                t.cSegments = New List(Of Date())
            Next
            For pass As Integer = 0 To n + 1
                Dim changed As Boolean = False
                For i As Integer = 0 To n - 1
                    Dim t As Task = Tasks(i)
                    If Not t.cHasSub AndAlso t.Place(t.EarliestStart(_start), cal) Then changed = True
                Next
                For i As Integer = n - 1 To 0 Step -1
                    Dim t As Task = Tasks(i)
                    If Not t.cHasSub Then Continue For
                    Dim s As Date = Date.MaxValue, f As Date = Date.MinValue
                    Dim j As Integer = i + 1
                    While j < n AndAlso Tasks(j).indent > t.indent
                        If Tasks(j).cStart < s Then s = Tasks(j).cStart
                        If Tasks(j).cFinish > f Then f = Tasks(j).cFinish
                        j += 1
                    End While
                    If s <> t.cStart OrElse f <> t.cFinish Then changed = True
                    t.cStart = s
                    t.cFinish = f
                Next
                If Not changed Then Exit For
            Next
        End Sub
    End Class

    Public Class Schedule
        Public ReadOnly Property WeekdaySchedules As New WeekSchedule
    End Class

    ''' <summary>
    ''' The working week: which weekdays are worked and the two work intervals of a day, in hours
    ''' from midnight. Holds the calendar arithmetic the scheduling uses.
    ''' </summary>
    Public Class WeekSchedule
        Friend Shared ReadOnly Standard As New WeekSchedule
        ' Indexed by DayOfWeek: Sunday is 0.
        Friend WorkingDays() As Boolean = {False, True, True, True, True, True, False}
        Friend MorningStart As Double = 8
        Friend MorningFinish As Double = 12
        Friend AfternoonStart As Double = 13
        Friend AfternoonFinish As Double = 17

        ''' <summary>Working hours in one working day.</summary>
        Public ReadOnly Property DayDuration As Double
            Get
                Return Math.Max(0, MorningFinish - MorningStart) + Math.Max(0, AfternoonFinish - AfternoonStart)
            End Get
        End Property

        Friend Function IsWorkingDay(ByVal d As Date) As Boolean
            Return WorkingDays(CInt(d.DayOfWeek))
        End Function

        Private Function HasWork() As Boolean
            Return DayDuration > 0 AndAlso Array.IndexOf(WorkingDays, True) >= 0
        End Function

        ''' <summary>The work intervals of one day as start/finish pairs; none on a day off.</summary>
        Friend Function Spans(ByVal day As Date) As List(Of Date())
            Dim list As New List(Of Date())
            day = day.Date
            If Not IsWorkingDay(day) Then Return list
            If MorningFinish > MorningStart Then list.Add({day.AddHours(MorningStart), day.AddHours(MorningFinish)})
            If AfternoonFinish > AfternoonStart Then list.Add({day.AddHours(AfternoonStart), day.AddHours(AfternoonFinish)})
            Return list
        End Function

        ''' <summary>The first working moment at or after t.</summary>
        Friend Function NextWorkStart(ByVal t As Date) As Date
            If Not HasWork() Then Return t
            Dim day As Date = t.Date
            For guard As Integer = 0 To 3700
                For Each sp In Spans(day)
                    If t < sp(1) Then Return If(t > sp(0), t, sp(0))
                Next
                day = day.AddDays(1)
            Next
            Return t
        End Function

        ''' <summary>The moment at which the given working hours, counted from t, are done.</summary>
        Friend Function AddWork(ByVal t As Date, ByVal hours As Double) As Date
            If hours <= 0 Then Return t
            If Not HasWork() Then Return t.AddHours(hours)
            Dim day As Date = t.Date
            For guard As Integer = 0 To 36600
                For Each sp In Spans(day)
                    If t < sp(1) Then
                        Dim s As Date = If(t > sp(0), t, sp(0))
                        Dim avail As Double = (sp(1) - s).TotalHours
                        If hours <= avail + 0.000001 Then Return s.AddHours(Math.Min(hours, avail))
                        hours -= avail
                        t = sp(1)
                    End If
                Next
                day = day.AddDays(1)
                If t < day Then t = day
            Next
            Return t
        End Function

        ''' <summary>Working hours between a and b; 0 when b is not after a.</summary>
        Friend Function WorkBetween(ByVal a As Date, ByVal b As Date) As Double
            If b <= a Then Return 0
            Dim total As Double = 0
            Dim day As Date = a.Date
            While day <= b.Date
                For Each sp In Spans(day)
                    Dim s As Date = If(a > sp(0), a, sp(0))
                    Dim f As Date = If(b < sp(1), b, sp(1))
                    If f > s Then total += (f - s).TotalHours
                Next
                day = day.AddDays(1)
            End While
            Return Math.Round(total, 6)
        End Function
    End Class

    ''' <summary>The string forms of the figures, in the current culture, as the callers parse them.</summary>
    Friend Module Figures
        Friend Function Number(ByVal value As Double) As String
            Return Math.Round(value, 2).ToString(CultureInfo.CurrentCulture)
        End Function

        ''' <summary>A date in the culture's order with two-digit day and month and a four-digit
        ''' year, so its first ten characters parse back as the date.</summary>
        Friend Function DateText(ByVal d As Date) As String
            Dim p As String = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            p = Regex.Replace(Regex.Replace(Regex.Replace(p, "d+", "dd"), "M+", "MM"), "y+", "yyyy")
            Return d.ToString(p, CultureInfo.CurrentCulture)
        End Function

        Friend Function StatusText(ByVal s As StatusType) As String
            Select Case s
                Case StatusType.Completed : Return "Completed"
                Case StatusType.InProgress : Return "In Progress"
                Case Else : Return "Not Started"
            End Select
        End Function

        ''' <summary>
        ''' Reads an amount such as "40h", "5d" or "2.5" (no unit means the given default unit),
        ''' in hours when dayHours is given for "d", or in days when it is given for "h".
        ''' </summary>
        Friend Function ParseAmount(ByVal text As String, ByVal inHours As Boolean, ByVal dayHours As Double, ByRef value As Double) As Boolean
            If text Is Nothing Then Return False
            Dim s As String = text.Trim().TrimEnd("?"c).Trim()
            Dim unit As Char = If(inHours, "h"c, "d"c)
            If s.Length > 0 AndAlso Char.IsLetter(s(s.Length - 1)) Then
                unit = Char.ToLowerInvariant(s(s.Length - 1))
                s = s.Substring(0, s.Length - 1).Trim()
            End If
            If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, value) Then Return False
            If inHours AndAlso unit = "d"c Then value *= dayHours
            If Not inHours AndAlso unit = "h"c Then value = If(dayHours > 0, value / dayHours, 0)
            Return unit = "h"c OrElse unit = "d"c
        End Function
    End Module

End Namespace
