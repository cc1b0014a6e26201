' Stand-in for the outside project-management library, which can't be had. Written from the
' program's calls: the task (duration in working days, work in hours, percent completed on a
' 0 to 100 scale, indent levels making summary tasks, dependencies, assignments, constraints,
' split remaining work, per-day work time) and the resource, assignment and dependency objects.
Imports System.Globalization

Namespace DlhSoft.ProjectManagement.Framework

    Public Class Task
        Friend _project As Project
        Friend indent As Integer
        Friend wbs As String = ""
        Friend _start As Date = Date.MinValue
        Friend _duration As Double = 1
        ' Work in hours; below 0 it follows the duration.
        Friend _work As Double = -1
        Friend _percent As Double
        Friend _status As StatusType = StatusType.NotStarted
        Friend _milestone As Boolean
        Friend _startConstraint As Date = Date.MinValue
        Friend _finishConstraint As Date = Date.MinValue
        ' Where the remaining work starts again after SplitRemainingWork; MinValue when not split.
        Friend _resume As Date = Date.MinValue
        Friend _name As String = ""
        Friend _notes As String = ""
        Friend _priority As Double = 0.5
        Friend _estimation As Boolean
        Friend _tag As Object
        ' One entry per day handed out by WorkTime, so edits to a day's intervals are kept.
        Friend days As New Dictionary(Of Date, DateSchedule)

        ' Computed by the scheduling pass.
        Friend cIndex As Integer = -1
        Friend cParent As Task
        Friend cHasSub As Boolean
        Friend cWbs As String = ""
        Friend cStart As Date
        Friend cFinish As Date
        Friend cSegments As New List(Of Date())

        Public ReadOnly Property Assignments As AssignmentCollection
        Public ReadOnly Property Dependencies As DependencyCollection

        Public Sub New()
            Assignments = New AssignmentCollection(Me)
            Dependencies = New DependencyCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            _name = If(name, "")
        End Sub

        Friend Sub Changed()
            If _project IsNot Nothing Then _project.Touch()
        End Sub

        Private Sub Sync()
            If _project IsNot Nothing Then
                _project.Ensure()
            Else
                cIndex = -1 : cParent = Nothing : cHasSub = False : cWbs = wbs
                Place(EarliestStart(Date.Today), WeekSchedule.Standard)
            End If
        End Sub

        Friend Function Calendar() As WeekSchedule
            Return If(_project Is Nothing, WeekSchedule.Standard, _project.Schedule.WeekdaySchedules)
        End Function

        ''' <summary>The set start (or the project start), the start constraint and the finish of
        ''' every predecessor of this task and of its summary tasks, whichever is latest.</summary>
        Friend Function EarliestStart(ByVal projectStart As Date) As Date
            Dim s As Date = If(_start = Date.MinValue, projectStart, _start)
            If _startConstraint > s Then s = _startConstraint
            Dim a As Task = Me
            While a IsNot Nothing
                For Each d As Dependency In a.Dependencies
                    Dim p As Task = d.DependentOfTask
                    If p Is Nothing OrElse p Is a Then Continue For
                    Dim f As Date = If(p._project Is _project AndAlso _project IsNot Nothing, p.cFinish, p.Finish)
                    If f > s Then s = f
                Next
                a = a.cParent
            End While
            Return s
        End Function

        ''' <summary>Places a leaf task from s; returns whether its start or finish moved.</summary>
        Friend Function Place(ByVal s As Date, ByVal cal As WeekSchedule) As Boolean
            Dim segs As New List(Of Date())
            Dim st As Date = s, fi As Date = s
            If Not _milestone Then
                Dim hours As Double = _duration * cal.DayDuration
                Dim done As Double = hours * Math.Min(Math.Max(_percent, 0), 100) / 100
                st = cal.NextWorkStart(s)
                If _resume <> Date.MinValue AndAlso done > 0 AndAlso done < hours Then
                    Dim f1 As Date = cal.AddWork(st, done)
                    Dim r As Date = cal.NextWorkStart(If(_resume > f1, _resume, f1))
                    fi = cal.AddWork(r, hours - done)
                    segs.Add({st, f1})
                    segs.Add({r, fi})
                Else
                    If _resume <> Date.MinValue AndAlso done <= 0 AndAlso _resume > st Then st = cal.NextWorkStart(_resume)
                    fi = cal.AddWork(st, hours)
                    segs.Add({st, fi})
                End If
            End If
            Dim moved As Boolean = st <> cStart OrElse fi <> cFinish
            cStart = st
            cFinish = fi
            cSegments = segs
            Return moved
        End Function

        Friend Function Descendants() As List(Of Task)
            Sync()
            Dim list As New List(Of Task)
            If _project Is Nothing OrElse cIndex < 0 Then Return list
            Dim j As Integer = cIndex + 1
            While j < _project.Tasks.Count AndAlso _project.Tasks(j).indent > indent
                list.Add(_project.Tasks(j))
                j += 1
            End While
            Return list
        End Function

        Friend Function Leaves() As List(Of Task)
            Return Descendants().FindAll(Function(t) Not t.cHasSub)
        End Function

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Notes As String
            Get
                Return _notes
            End Get
            Set(ByVal value As String)
                _notes = If(value, "")
                Changed()
            End Set
        End Property

        Public ReadOnly Property NotesString As String
            Get
                Return _notes
            End Get
        End Property

        Public Property Tag As Object
            Get
                Return _tag
            End Get
            Set(ByVal value As Object)
                _tag = value
                Changed()
            End Set
        End Property

        Public Property Estimation As Boolean
            Get
                Return _estimation
            End Get
            Set(ByVal value As Boolean)
                _estimation = value
                Changed()
            End Set
        End Property

        Public Property Milestone As Boolean
            Get
                Return _milestone
            End Get
            Set(ByVal value As Boolean)
                _milestone = value
                Changed()
            End Set
        End Property

        ''' <summary>From 0 to 1.</summary>
        Public Property Priority As Double
            Get
                Return _priority
            End Get
            Set(ByVal value As Double)
                _priority = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property PriorityString As String
            Get
                Return _priority.ToString(CultureInfo.CurrentCulture)
            End Get
        End Property

        ''' <summary>A set start is kept as the earliest start; predecessors may push it later.</summary>
        Public Property Start As Date
            Get
                Sync()
                Return cStart
            End Get
            Set(ByVal value As Date)
                _start = value
                Changed()
            End Set
        End Property

        ''' <summary>Setting the finish sets the duration to the working time from the start.</summary>
        Public Property Finish As Date
            Get
                Sync()
                Return cFinish
            End Get
            Set(ByVal value As Date)
                Sync()
                If value = cFinish Then Return
                Dim cal As WeekSchedule = Calendar()
                If cal.DayDuration > 0 Then _duration = Math.Round(cal.WorkBetween(cStart, value) / cal.DayDuration, 4)
                Changed()
            End Set
        End Property

        Public ReadOnly Property StartString As String
            Get
                Return Figures.DateText(Start)
            End Get
        End Property

        Public ReadOnly Property FinishString As String
            Get
                Return Figures.DateText(Finish) & If(_estimation, "?", "")
            End Get
        End Property

        ''' <summary>In working days; 0 for a milestone; the span of the children for a summary.</summary>
        Public Property Duration As Double
            Get
                If _milestone Then Return 0
                Sync()
                If cHasSub Then
                    Dim cal As WeekSchedule = Calendar()
                    Return If(cal.DayDuration > 0, Math.Round(cal.WorkBetween(cStart, cFinish) / cal.DayDuration, 2), 0)
                End If
                Return _duration
            End Get
            Set(ByVal value As Double)
                _duration = Math.Max(0, value)
                Changed()
            End Set
        End Property

        ''' <summary>"5d", with "?" when the duration is an estimate. Setting a value without "?"
        ''' clears the estimate flag; "h" values are read as hours.</summary>
        Public Property DurationString As String
            Get
                Return Figures.Number(Duration) & "d" & If(_estimation, "?", "")
            End Get
            Set(ByVal value As String)
                Dim d As Double
                If Not Figures.ParseAmount(value, False, Calendar().DayDuration, d) Then Return
                _estimation = value.Trim().EndsWith("?")
                Duration = d
            End Set
        End Property

        Public ReadOnly Property Work As Double
            Get
                If _milestone Then Return 0
                Sync()
                If cHasSub Then Return Leaves().Sum(Function(t) t.Work)
                Return If(_work >= 0, _work, _duration * Calendar().DayDuration)
            End Get
        End Property

        Public Property WorkString As String
            Get
                Return Figures.Number(Work) & "h"
            End Get
            Set(ByVal value As String)
                Dim h As Double
                If Not Figures.ParseAmount(value, True, Calendar().DayDuration, h) Then Return
                If Math.Abs(h - Work) < 0.005 Then Return
                _work = Math.Max(0, h)
                Changed()
            End Set
        End Property

        Public ReadOnly Property CompletedWork As Double
            Get
                Sync()
                If cHasSub Then Return Leaves().Sum(Function(t) t.CompletedWork)
                Return Work * Math.Min(Math.Max(_percent, 0), 100) / 100
            End Get
        End Property

        Friend ReadOnly Property RemainingWork As Double
            Get
                Return Math.Max(0, Work - CompletedWork)
            End Get
        End Property

        ''' <summary>Setting the done hours sets the percent completed from the work.</summary>
        Public Property CompletedWorkString As String
            Get
                Return Figures.Number(CompletedWork) & "h"
            End Get
            Set(ByVal value As String)
                Dim h As Double, w As Double = Work
                If Figures.ParseAmount(value, True, Calendar().DayDuration, h) AndAlso w > 0 Then PercentCompleted = h / w * 100
            End Set
        End Property

        Public Property RemainingWorkString As String
            Get
                Return Figures.Number(RemainingWork) & "h"
            End Get
            Set(ByVal value As String)
                Dim h As Double, w As Double = Work
                If Figures.ParseAmount(value, True, Calendar().DayDuration, h) AndAlso w > 0 Then PercentCompleted = (w - h) / w * 100
            End Set
        End Property

        ''' <summary>From 0 to 100. Setting it sets the status to match; a summary shows the share
        ''' of its children's work that is done.</summary>
        Public Property PercentCompleted As Double
            Get
                Sync()
                If cHasSub Then
                    Dim w As Double = Work
                    Return If(w > 0, Math.Round(CompletedWork / w * 100, 2), 0)
                End If
                Return _percent
            End Get
            Set(ByVal value As Double)
                _percent = Math.Round(Math.Min(Math.Max(value, 0), 100), 2)
                _status = If(_percent <= 0, StatusType.NotStarted, If(_percent >= 100, StatusType.Completed, StatusType.InProgress))
                Changed()
            End Set
        End Property

        Public ReadOnly Property PercentCompletedString As String
            Get
                Return Figures.Number(PercentCompleted) & "%"
            End Get
        End Property

        Public Property Status As StatusType
            Get
                Sync()
                If cHasSub Then
                    Dim p As Double = PercentCompleted
                    Return If(p <= 0, StatusType.NotStarted, If(p >= 100, StatusType.Completed, StatusType.InProgress))
                End If
                Return _status
            End Get
            Set(ByVal value As StatusType)
                _status = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property StatusString As String
            Get
                Return Figures.StatusText(Status)
            End Get
        End Property

        ''' <summary>Start no earlier than; MinValue when there is none.</summary>
        Public Property StartConstraint As Date
            Get
                Return _startConstraint
            End Get
            Set(ByVal value As Date)
                _startConstraint = value
                Changed()
            End Set
        End Property

        ''' <summary>Finish no later than, counted in EstimatedDelay; MinValue when there is none.</summary>
        Public Property FinishConstraint As Date
            Get
                Return _finishConstraint
            End Get
            Set(ByVal value As Date)
                _finishConstraint = value
                Changed()
            End Set
        End Property

        ''' <summary>"" when there is no constraint; setting "" removes it.</summary>
        Public Property StartConstraintString As String
            Get
                Return If(_startConstraint = Date.MinValue, "", Figures.DateText(_startConstraint))
            End Get
            Set(ByVal value As String)
                StartConstraint = ParseConstraint(value)
            End Set
        End Property

        Public Property FinishConstraintString As String
            Get
                Return If(_finishConstraint = Date.MinValue, "", Figures.DateText(_finishConstraint))
            End Get
            Set(ByVal value As String)
                FinishConstraint = ParseConstraint(value)
            End Set
        End Property

        Private Shared Function ParseConstraint(ByVal value As String) As Date
            Dim d As Date
            If value Is Nothing OrElse Not Date.TryParse(value.Trim().TrimEnd("?"c), CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return Date.MinValue
            Return d
        End Function

        ''' <summary>The remaining work as a part of its own whose start can be moved later.</summary>
        Public Function SplitRemainingWork() As TaskSegment
            Return New TaskSegment(Me)
        End Function

        ' Outline

        Public ReadOnly Property IndentLevel As Integer
            Get
                Return indent
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Sync()
                Return cIndex
            End Get
        End Property

        ''' <summary>The row number: Index + 1.</summary>
        Public ReadOnly Property IndexString As String
            Get
                Return (Index + 1).ToString()
            End Get
        End Property

        Public ReadOnly Property Parent As Task
            Get
                Sync()
                Return cParent
            End Get
        End Property

        Public ReadOnly Property HasSubTasks As Boolean
            Get
                Sync()
                Return cHasSub
            End Get
        End Property

        ''' <summary>The outline number ("2.1"), built on the parent's code, unless one is set.
        ''' Setting the code it already has, or "", leaves it following the outline.</summary>
        Public Property WbsCode As String
            Get
                Sync()
                Return cWbs
            End Get
            Set(ByVal value As String)
                If value = WbsCode Then Return
                wbs = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>Makes the task a child of the task above; its own children move with it.</summary>
        Public Sub IncreaseIndent()
            Sync()
            If _project Is Nothing OrElse cIndex <= 0 Then Return
            If indent > _project.Tasks(cIndex - 1).indent Then Return
            For Each t In Descendants()
                t.indent += 1
            Next
            indent += 1
            Changed()
        End Sub

        Public Sub DecreaseIndent()
            If indent = 0 Then Return
            For Each t In Descendants()
                t.indent -= 1
            Next
            indent -= 1
            Changed()
        End Sub

        ' Assignments, cost and work time

        Public ReadOnly Property AssignmentsString As String
            Get
                Dim names As New List(Of String)
                For Each a As Assignment In Assignments
                    If a.Resource IsNot Nothing AndAlso a.Resource.Name <> "" Then names.Add(a.Resource.Name)
                Next
                Return String.Join(", ", names)
            End Get
        End Property

        ''' <summary>Normal hours at each assigned resource's hour rate and overtime hours (the third
        ''' interval of a day) at its overtime rate, shared equally by the assignments.</summary>
        Friend Function Cost() As Double
            Sync()
            If cHasSub Then Return Leaves().Sum(Function(t) t.Cost())
            If Assignments.Count = 0 Then Return 0
            Dim normal As Double = 0, extra As Double = 0
            For Each ds As DateSchedule In WorkTime
                Dim c As TimeIntervalCollection = ds.TimeIntervalCollection
                For k As Integer = 0 To Math.Min(c.Count, 2) - 1
                    normal += c(k).Duration
                Next
                If c.Count >= 3 Then extra += c(2).Duration
            Next
            Dim total As Double = 0
            For Each a As Assignment In Assignments
                Dim r As Resource = RateSource(a.Resource)
                If r IsNot Nothing Then total += normal * r.WorkHourCost + extra * r.OvertimeWorkSupplementalHourCost
            Next
            Return total / Assignments.Count
        End Function

        ''' <summary>The project's resource of that name when the assigned one is not in the list.</summary>
        Private Function RateSource(ByVal r As Resource) As Resource
            If r Is Nothing OrElse _project Is Nothing OrElse _project.Resources.Contains(r) Then Return r
            For Each pr As Resource In _project.Resources
                If pr.Name = r.Name Then Return pr
            Next
            Return r
        End Function

        Public ReadOnly Property CostString As String
            Get
                Return Cost().ToString("0.00", CultureInfo.CurrentCulture)
            End Get
        End Property

        ''' <summary>
        ''' One entry per working day the task covers: interval 0 holds the morning hours and
        ''' interval 1 the afternoon hours worked that day; a third interval added by the caller is
        ''' overtime. A day whose intervals were changed keeps them. Summaries and milestones have none.
        ''' </summary>
        Public ReadOnly Property WorkTime As List(Of DateSchedule)
            Get
                Sync()
                Dim list As New List(Of DateSchedule)
                If cHasSub OrElse _milestone Then Return list
                Dim cal As WeekSchedule = Calendar()
                Dim day As Date = cStart.Date
                While day <= cFinish.Date
                    Dim ds As DateSchedule = Nothing
                    days.TryGetValue(day, ds)
                    If ds IsNot Nothing AndAlso ds.Edited Then
                        list.Add(ds)
                    ElseIf cal.IsWorkingDay(day) Then
                        Dim m As Double = Overlap(day.AddHours(cal.MorningStart), day.AddHours(cal.MorningFinish))
                        Dim a As Double = Overlap(day.AddHours(cal.AfternoonStart), day.AddHours(cal.AfternoonFinish))
                        If m + a > 0 Then
                            If ds Is Nothing Then
                                ds = New DateSchedule(Me, day)
                                days(day) = ds
                            End If
                            ds.TimeIntervalCollection.Reset(cal.MorningStart, m, cal.AfternoonStart, a)
                            list.Add(ds)
                        End If
                    End If
                    day = day.AddDays(1)
                End While
                Return list
            End Get
        End Property

        Private Function Overlap(ByVal a As Date, ByVal b As Date) As Double
            Dim total As Double = 0
            For Each sg In cSegments
                Dim s As Date = If(sg(0) > a, sg(0), a)
                Dim f As Date = If(sg(1) < b, sg(1), b)
                If f > s Then total += (f - s).TotalHours
            Next
            Return Math.Round(total, 4)
        End Function
    End Class

    ''' <summary>The remaining part of a split task.</summary>
    Public Class TaskSegment
        Private ReadOnly _task As Task

        Friend Sub New(ByVal task As Task)
            _task = task
        End Sub

        Public Property Start As Date
            Get
                Dim s As Date = _task.Start
                Return If(_task.cSegments.Count > 1, _task.cSegments(1)(0), s)
            End Get
            Set(ByVal value As Date)
                _task._resume = value
                _task.Changed()
            End Set
        End Property
    End Class

    Public Class Dependency
        ''' <summary>The task this one waits for: it starts after that task finishes.</summary>
        Public ReadOnly Property DependentOfTask As Task

        Public Sub New(ByVal dependentOfTask As Task)
            Me.DependentOfTask = dependentOfTask
        End Sub
    End Class

    Public Class Resource
        Friend _project As Project
        Private _name As String = ""
        Private _rate As Double
        Private _overtimeRate As Double

        Public Property Notes As String = ""
        Public Property Functions As String = ""

        Public Sub New(ByVal name As String)
            _name = If(name, "")
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
                Changed()
            End Set
        End Property

        Public Property WorkHourCost As Double
            Get
                Return _rate
            End Get
            Set(ByVal value As Double)
                _rate = value
                Changed()
            End Set
        End Property

        Public Property OvertimeWorkSupplementalHourCost As Double
            Get
                Return _overtimeRate
            End Get
            Set(ByVal value As Double)
                _overtimeRate = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If _project IsNot Nothing Then _project.Touch()
        End Sub

        ''' <summary>The project's tasks assigned to this resource, or to one of the same name.</summary>
        Public ReadOnly Property Tasks As List(Of Task)
            Get
                Dim list As New List(Of Task)
                If _project Is Nothing Then Return list
                For Each t As Task In _project.Tasks
                    For Each a As Assignment In t.Assignments
                        Dim r As Resource = a.Resource
                        If r Is Me OrElse (r IsNot Nothing AndAlso Not TypeOf r Is UnknownResource AndAlso r.Name = _name) Then
                            list.Add(t)
                            Exit For
                        End If
                    Next
                Next
                Return list
            End Get
        End Property
    End Class

    ''' <summary>Stands for a person not named yet.</summary>
    Public Class UnknownResource
        Inherits Resource

        Public Sub New()
            MyBase.New("")
        End Sub
    End Class

    Public Class Assignment
        Friend _task As Task
        Private _resource As Resource

        Public Sub New(ByVal resource As Resource)
            _resource = resource
        End Sub

        Public Property Resource As Resource
            Get
                Return _resource
            End Get
            Set(ByVal value As Resource)
                _resource = value
                If _task IsNot Nothing Then _task.Changed()
            End Set
        End Property
    End Class

    ''' <summary>One day of a task's work time.</summary>
    Public Class DateSchedule
        Friend ReadOnly Owner As Task
        ' Set once a caller changes an interval; the day then keeps its intervals.
        Friend Edited As Boolean

        Public ReadOnly Property [Date] As Date
        Public Property Tag As Object
        Public ReadOnly Property TimeIntervalCollection As TimeIntervalCollection

        Friend Sub New(ByVal owner As Task, ByVal day As Date)
            Me.Owner = owner
            Me.Date = day.Date
            TimeIntervalCollection = New TimeIntervalCollection(Me)
        End Sub

        Friend Sub MarkEdited()
            Edited = True
            Owner.Changed()
        End Sub
    End Class

    ''' <summary>Hours of work starting at an hour of the day.</summary>
    Public Class TimeInterval
        Friend Owner As DateSchedule
        Friend StartHour As Double
        Friend _duration As Double

        Public Sub New(ByVal startHour As Double, ByVal duration As Double)
            Me.StartHour = startHour
            _duration = duration
        End Sub

        Public Property Duration As Double
            Get
                Return _duration
            End Get
            Set(ByVal value As Double)
                _duration = value
                If Owner IsNot Nothing Then Owner.MarkEdited()
            End Set
        End Property
    End Class

End Namespace
