' Stand-in for the outside project-management library, which can't be had. Written from the
' program's calls: the file that ProjectView.Save writes and ProjectView.Open reads, in an XML
' format of this replacement's own (root element ProjectPlan), with every figure the program sets.
Imports System.Globalization
Imports System.Xml

Namespace DlhSoft.ProjectManagement.Framework

    Friend Module ProjectFile
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Private Function D(ByVal value As Date) As String
            Return value.ToString("o", Inv)
        End Function

        Private Function N(ByVal value As Double) As String
            Return value.ToString("R", Inv)
        End Function

        Private Sub Put(ByVal e As XElement, ByVal name As String, ByVal value As String)
            If value IsNot Nothing AndAlso value <> "" Then e.SetAttributeValue(name, value)
        End Sub

        Private Sub PutDate(ByVal e As XElement, ByVal name As String, ByVal value As Date)
            If value <> Date.MinValue Then e.SetAttributeValue(name, D(value))
        End Sub

        Friend Sub Save(ByVal p As Project, ByVal path As String)
            Dim cal As WeekSchedule = p.Schedule.WeekdaySchedules
            Dim root As New XElement("ProjectPlan", New XAttribute("Version", "1"))
            Put(root, "Name", p.Name)
            root.SetAttributeValue("Start", D(p.Start))
            Put(root, "Notes", p.Notes)
            If p.Tag IsNot Nothing Then root.SetAttributeValue("Tag", CStr(p.Tag))
            root.Add(New XElement("Schedule",
                New XAttribute("WorkingDays", String.Join("", cal.WorkingDays.Select(Function(b) If(b, "1", "0")))),
                New XAttribute("MorningStart", N(cal.MorningStart)), New XAttribute("MorningFinish", N(cal.MorningFinish)),
                New XAttribute("AfternoonStart", N(cal.AfternoonStart)), New XAttribute("AfternoonFinish", N(cal.AfternoonFinish))))
            For Each r As Resource In p.Resources
                Dim e As New XElement("Resource", New XAttribute("Name", r.Name),
                    New XAttribute("WorkHourCost", N(r.WorkHourCost)),
                    New XAttribute("OvertimeWorkSupplementalHourCost", N(r.OvertimeWorkSupplementalHourCost)))
                Put(e, "Notes", r.Notes)
                Put(e, "Functions", r.Functions)
                root.Add(e)
            Next
            For Each t As Task In p.Tasks
                Dim e As New XElement("Task", New XAttribute("Name", t._name), New XAttribute("Indent", t.indent),
                    New XAttribute("Duration", N(t._duration)), New XAttribute("PercentCompleted", N(t._percent)),
                    New XAttribute("Status", t._status.ToString()), New XAttribute("Priority", N(t._priority)))
                PutDate(e, "Start", t._start)
                If t._work >= 0 Then e.SetAttributeValue("Work", N(t._work))
                If t._milestone Then e.SetAttributeValue("Milestone", "true")
                If t._estimation Then e.SetAttributeValue("Estimation", "true")
                PutDate(e, "StartConstraint", t._startConstraint)
                PutDate(e, "FinishConstraint", t._finishConstraint)
                PutDate(e, "Resume", t._resume)
                Put(e, "WbsCode", t.wbs)
                Put(e, "Notes", t._notes)
                If t._tag IsNot Nothing Then e.SetAttributeValue("Tag", CStr(t._tag))
                For Each a As Assignment In t.Assignments
                    If a.Resource Is Nothing OrElse TypeOf a.Resource Is UnknownResource Then
                        e.Add(New XElement("Assignment", New XAttribute("Unknown", "true")))
                    Else
                        e.Add(New XElement("Assignment", New XAttribute("Resource", a.Resource.Name)))
                    End If
                Next
                For Each dep As Dependency In t.Dependencies
                    Dim k As Integer = p.Tasks.IndexOf(dep.DependentOfTask)
                    If k >= 0 Then e.Add(New XElement("Dependency", New XAttribute("Task", k)))
                Next
                For Each ds As DateSchedule In t.days.Values
                    If Not ds.Edited Then Continue For
                    Dim de As New XElement("Day", New XAttribute("Date", D(ds.Date)))
                    For Each ti As TimeInterval In ds.TimeIntervalCollection
                        de.Add(New XElement("Interval", New XAttribute("Start", N(ti.StartHour)), New XAttribute("Duration", N(ti._duration))))
                    Next
                    e.Add(de)
                Next
                root.Add(e)
            Next
            Dim settings As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize}
            Using w As XmlWriter = XmlWriter.Create(path, settings)
                root.Save(w)
            End Using
        End Sub

        Private Function A(ByVal e As XElement, ByVal name As String) As String
            Dim at As XAttribute = e.Attribute(name)
            Return If(at Is Nothing, "", at.Value)
        End Function

        Private Function ADate(ByVal e As XElement, ByVal name As String) As Date
            Dim s As String = A(e, name)
            Return If(s = "", Date.MinValue, Date.Parse(s, Inv, DateTimeStyles.RoundtripKind))
        End Function

        Private Function ANum(ByVal e As XElement, ByVal name As String, ByVal fallback As Double) As Double
            Dim s As String = A(e, name)
            Return If(s = "", fallback, Double.Parse(s, Inv))
        End Function

        Friend Function Load(ByVal path As String) As Project
            Dim root As XElement = XDocument.Load(path).Root
            If root Is Nothing OrElse root.Name.LocalName <> "ProjectPlan" Then Throw New FormatException("Not a project plan file: " & path)
            Dim p As New Project(A(root, "Name"))
            p.Start = ADate(root, "Start")
            p.Notes = A(root, "Notes")
            If root.Attribute("Tag") IsNot Nothing Then p.Tag = A(root, "Tag")
            Dim se As XElement = root.Element("Schedule")
            If se IsNot Nothing Then
                Dim cal As WeekSchedule = p.Schedule.WeekdaySchedules
                Dim days As String = A(se, "WorkingDays")
                For i As Integer = 0 To Math.Min(days.Length, 7) - 1
                    cal.WorkingDays(i) = days(i) = "1"c
                Next
                cal.MorningStart = ANum(se, "MorningStart", cal.MorningStart)
                cal.MorningFinish = ANum(se, "MorningFinish", cal.MorningFinish)
                cal.AfternoonStart = ANum(se, "AfternoonStart", cal.AfternoonStart)
                cal.AfternoonFinish = ANum(se, "AfternoonFinish", cal.AfternoonFinish)
            End If
            For Each re As XElement In root.Elements("Resource")
                Dim r As New Resource(A(re, "Name"))
                r.WorkHourCost = ANum(re, "WorkHourCost", 0)
                r.OvertimeWorkSupplementalHourCost = ANum(re, "OvertimeWorkSupplementalHourCost", 0)
                r.Notes = A(re, "Notes")
                r.Functions = A(re, "Functions")
                p.Resources.Add(r)
            Next
            Dim taskElements As List(Of XElement) = root.Elements("Task").ToList()
            For Each te As XElement In taskElements
                Dim t As New Task(A(te, "Name"))
                t.indent = CInt(ANum(te, "Indent", 0))
                t._start = ADate(te, "Start")
                t._duration = ANum(te, "Duration", 1)
                t._work = ANum(te, "Work", -1)
                t._percent = ANum(te, "PercentCompleted", 0)
                t._status = CType([Enum].Parse(GetType(StatusType), If(A(te, "Status") = "", "NotStarted", A(te, "Status"))), StatusType)
                t._priority = ANum(te, "Priority", 0.5)
                t._milestone = A(te, "Milestone") = "true"
                t._estimation = A(te, "Estimation") = "true"
                t._startConstraint = ADate(te, "StartConstraint")
                t._finishConstraint = ADate(te, "FinishConstraint")
                t._resume = ADate(te, "Resume")
                t.wbs = A(te, "WbsCode")
                t._notes = A(te, "Notes")
                If te.Attribute("Tag") IsNot Nothing Then t._tag = A(te, "Tag")
                For Each ae As XElement In te.Elements("Assignment")
                    Dim name As String = A(ae, "Resource")
                    Dim r As Resource = Nothing
                    If A(ae, "Unknown") = "true" Then
                        r = New UnknownResource()
                    Else
                        r = p.Resources.FirstOrDefault(Function(x) x.Name = name)
                        If r Is Nothing Then r = New Resource(name)
                    End If
                    t.Assignments.Add(New Assignment(r))
                Next
                For Each de As XElement In te.Elements("Day")
                    Dim ds As New DateSchedule(t, ADate(de, "Date"))
                    For Each ie As XElement In de.Elements("Interval")
                        ds.TimeIntervalCollection.Load(New TimeInterval(ANum(ie, "Start", 0), ANum(ie, "Duration", 0)))
                    Next
                    ds.Edited = True
                    t.days(ds.Date) = ds
                Next
                p.Tasks.Add(t)
            Next
            For i As Integer = 0 To taskElements.Count - 1
                For Each de As XElement In taskElements(i).Elements("Dependency")
                    Dim k As Integer = CInt(ANum(de, "Task", -1))
                    If k >= 0 AndAlso k < p.Tasks.Count Then p.Tasks(i).Dependencies.Add(New Dependency(p.Tasks(k)))
                Next
            Next
            Return p
        End Function
    End Module

End Namespace
