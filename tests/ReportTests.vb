Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports DlhSoft.ProjectManagement.Framework
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf.IO
Imports Xunit

''' <summary>
''' The Report menu: the status and resource reports over ticked projects, the merged Gantt chart,
''' and the current project's reports opened from the chart panel, with their exports.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' Writes a plan file as the chart panel saves it. A task is "name|indent|days (m for a
    ''' milestone)|percent|resources|predecessor|fixed cost"; Ann earns 10 an hour, Bob 20, Cy 5.
    ''' Fixed costs go in the project's Notes, where the panel keeps them.
    ''' </summary>
    Private Shared Sub SavePlan(file As String, start As Date, ParamArray specs() As String)
        Dim rates As New Dictionary(Of String, Double) From {{"Ann", 10}, {"Bob", 20}, {"Cy", 5}}
        Dim v As New ProjectView()
        Dim p As Project = v.Project
        p.Name = Path.GetFileName(file).Split("_"c)(0)
        p.Start = start
        For Each spec In specs
            Dim s() As String = spec.Split("|"c)
            Dim t As Task = p.Tasks.AddNew()
            t.Name = s(0)
            For i As Integer = 1 To CInt(s(1))
                t.IncreaseIndent()
            Next
            If s(2) = "m" Then t.Milestone = True Else t.Duration = CDbl(s(2))
            t.PercentCompleted = CDbl(s(3))
            For Each name In s(4).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim r As Resource = p.Resources.FirstOrDefault(Function(x) x.Name = name)
                If r Is Nothing Then
                    r = p.Resources.AddNew()
                    r.Name = name
                    r.WorkHourCost = rates(name)
                End If
                t.Assignments.Add(New Assignment(r))
            Next
            If s(5) <> "" Then t.Dependencies.Add(New Dependency(p.Tasks.First(Function(x) x.Name = s(5))))
            If s(6) <> "" Then p.Notes &= String.Format("<Value WbsCode=""{0}"" TaskName=""{1}"" Cost=""[cost]{2}[/cost]"" />", t.WbsCode, t.Name, s(6))
        Next
        If p.Notes <> "" Then p.Notes = "<OtherCost>" & p.Notes & "</OtherCost>"
        v.Save(file)
    End Sub

    ''' <summary>Three tasks of P1 from Monday 1 Jan 2024 and any more given, and P2's two from 15 Jan.</summary>
    Private Shared Sub TwoPlans(data As String, Optional mode As String = "local", Optional more As String = Nothing)
        SavePlan(Path.Combine(data, mode, "P1", "P1_chart.xml"), #1/1/2024#, {"Design|0|1|0|||", "Sketch|1|3|100|Ann||",
                 "Review|1|2|50|Ann,Bob|Sketch|", "Build|0|4|0|Bob|Review|500", more}.Where(Function(x) x IsNot Nothing).ToArray())
        SavePlan(Path.Combine(data, mode, "P2", "P2_chart.xml"), #1/15/2024#, "Test|0|2|0|Ann||", "Fix|0|1|0|Cy|Test|")
    End Sub

    ''' <summary>Report menu: ticks these projects in the picker; returns them in its order.</summary>
    Private Shared Function PickProjects(item As ToolStripItem, ParamArray ids() As String) As String()
        Dim order As New List(Of String)
        WhenShown(Of jaltavan.frmSelectProject)(
            Sub(d)
                For Each it As ListViewItem In d.lvProject.Items
                    it.Checked = ids.Contains(it.Text)
                    If it.Checked Then order.Add(it.Text)
                Next
                d.btSelect.PerformClick()
            End Sub)
        item.PerformClick()
        Return order.ToArray()
    End Function

    Private Shared Function Texts(g As FlexCell.Grid, r As Integer, Optional c1 As Integer = 1, Optional c2 As Integer = -1) As String
        If c2 < 0 Then c2 = g.Cols - 1
        Return String.Join("|", Enumerable.Range(c1, c2 - c1 + 1).Select(Function(c) g.Cell(r, c).Text))
    End Function

    Private Shared Function Column(g As FlexCell.Grid, c As Integer) As String()
        Return Enumerable.Range(1, g.Rows - 1).Select(Function(r) g.Cell(r, c).Text).Where(Function(t) t <> "").ToArray()
    End Function

    ''' <summary>Runs an export to Excel and one to PDF; returns the workbook's rows and the PDF's text.</summary>
    Private Shared Function Exports(excel As ToolStripItem, pdf As ToolStripItem) As Tuple(Of String(), String)
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "jr" & Guid.NewGuid().ToString("N"))).FullName
        AnswerFileDialog(Path.Combine(dir, "r.xls"))
        excel.PerformClick()
        AnswerFileDialog(Path.Combine(dir, "r.pdf"))
        pdf.PerformClick()
        Dim rows = MiniExcelLibs.MiniExcel.Query(Path.Combine(dir, "r.xls"), excelType:=MiniExcelLibs.ExcelType.XLSX).Cast(Of IDictionary(Of String, Object)) _
            .Select(Function(r) String.Join("|", r.Values)).ToArray()
        Dim doc As PdfDocument = PdfReader.Open(Path.Combine(dir, "r.pdf"), PdfDocumentOpenMode.Import)
        Dim text As String = String.Join(" ", doc.Pages.Cast(Of PdfPage).SelectMany(Function(p) p.Contents.Elements).SelectMany(
            Function(e) Regex.Matches(Encoding.GetEncoding(1252).GetString(CType(CType(e, PdfReference).Value, PdfDictionary).Stream.UnfilteredValue), "\((.*?)\) Tj").Cast(Of Match).Select(Function(m) m.Groups(1).Value)))
        Return Tuple.Create(rows, text)
    End Function

    ''' <summary>The summary's ScheduleTable and CostTable, as the chart and cost panels write them.</summary>
    Private Shared Sub SetFigures(dir As String, id As String, schedule As String(), cost As String())
        Dim file As String = Path.Combine(dir, id & "_summary.xml")
        Dim doc As New XmlDocument
        doc.Load(file)
        For Each n As XmlNode In doc.SelectNodes("/ProjectRoot/ScheduleTable|/ProjectRoot/CostTable")
            n.ParentNode.RemoveChild(n)
        Next
        For Each table In {New With {.Name = "ScheduleTable", .Values = schedule, .Keys = {"PercentageCompleted", "EstimatedDelay", "Status", "ActualStartDate", "FinishDate", "RemainingWork"}},
                           New With {.Name = "CostTable", .Values = cost, .Keys = {"TotalProjectCost", "ActualCost", "MonthlyBudget", "BudgetAtCompletion"}}}
            Dim e As XmlElement = doc.CreateElement(table.Name)
            For i As Integer = 0 To table.Keys.Length - 1
                e.SetAttribute(table.Keys(i), table.Values(i))
            Next
            doc.DocumentElement.AppendChild(e)
        Next
        doc.Save(file)
    End Sub

    <Fact>
    Public Sub StatusReportGivesEachProjectsEarnedValueFiguresAndExports()
        NewDataDir()
        Dim f = NewMainForm()
        Dim p1 As String = CreateProject(f, "P1", Date.Today.AddDays(-10), Date.Today.AddDays(30))
        SetFigures(p1, "P1", {"40%", "3d", "In Progress", "01/02/2024", "02/20/2024?", "60h"}, {"1200", "500", "100", "1000"})
        ' Planned 1 to 31 March 2024 and finished on plan.
        Dim p3 As String = CreateProject(f, "P3", #3/1/2024#, #3/31/2024#)
        SetFigures(p3, "P3", {"100%", "0d", "Completed", "03/01/2024", "03/31/2024?", "0h"}, {"1000", "1000", "100", "1000"})
        ' Planned in zero days, a day ago.
        Dim p2 As String = CreateProject(f, "P2", Date.Today.AddDays(-1), Date.Today.AddDays(-1))
        SetFigures(p2, "P2", {"50%", "0d", "In Progress", "01/03/2024", "01/04/2024", "8h"}, {"300", "200", "100", "1000"})
        PickProjects(f.ProjectStatusReportsToolStripMenuItem, "P1", "P2", "P3")
        Assert.Equal(p2, jaltavan.App.gtxt_ProjectPath)
        Dim rpt = Application.OpenForms.OfType(Of jaltavan.CurrentResourcesReport)().Single()
        Try
            Dim g = rpt.gdCurrentReport
            Dim n = Function(x As Double) String.Format("{0:f}", x)
            Dim plan = XDocument.Load(Path.Combine(p1, "P1_summary.xml")).Root.Element("ProjectTable")
            ' EV = 40% of 1000 = 400, PV = 10 of 40 days of 1000 = 250, AC = 500; EAC = 1000 / 0.8.
            Dim row1 As String = String.Join("|", {"P1", "In Progress", "40%", plan.Attribute("ExpectedStartDate").Value, plan.Attribute("ExpectedCompletionDate").Value, "01/02/2024",
                "02/20/2024", "3d", "60h", n(0.8), n(1.6), n(-100), n(150), n(1250), n(750), n(-250)})
            ' EV = 500, PV = the whole 1000 a day after the zero-day plan, AC = 200; no finish shown.
            Dim row2 As String = String.Join("|", {n(2.5), n(0.5), n(300), n(-500), n(400), n(200), n(600)})
            Dim row = Function(id As String) Array.IndexOf(Column(g, 1), id) + 1
            Dim r1 As Integer = row("P1"), r2 As Integer = row("P2")
            Assert.Equal(row1, Texts(g, r1))
            Assert.Equal(row2, Texts(g, r2, 10))
            ' P3's PV is the whole budget long after its planned finish, so SPI 1 and SV 0.
            Assert.Equal(String.Join("|", {n(1), n(1), n(0), n(0), n(1000), n(0), n(0)}), Texts(g, row("P3"), 10))
            Assert.Equal("", g.Cell(r2, 7).Text)
            rpt.tsGenerate.PerformClick()
            Assert.Equal(row1, Texts(g, r1))

            Dim files = Exports(rpt.ExcelToolStripMenuItem, rpt.AcrobatPdfToolStripMenuItem)
            Assert.StartsWith("Project Name|Status|Percentage|", files.Item1(0))
            Assert.Equal(row1, files.Item1(r1))
            Assert.Contains("Variance At Completion", files.Item2)
            Assert.Contains(n(1250), files.Item2)
            Assert.Equal(1, PreviewPages(Sub() rpt.tsPreview.PerformClick()))
        Finally
            rpt.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ResourceReportListsEachResourcesTasksInTheDateRange()
        Dim data As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        CreateProject(f, "P2", #1/1/2024#, #6/30/2024#)
        ' A zero-day milestone, whose percentage is NIL.
        TwoPlans(data, more:="Handover|1|m|0|Ann|Review|")
        Dim order = PickProjects(f.ResourcesManagementReportsToolStripMenuItem, "P1", "P2")
        Dim rpt = Application.OpenForms.OfType(Of jaltavan.CurrentResourcesReport)().Single()
        Try
            ' An end before the start is pushed forward to it.
            rpt.dtStartDate.Value = #1/5/2024#
            rpt.dtEndDate.Value = #1/3/2024#
            Assert.Equal(#1/5/2024#, rpt.dtEndDate.Value.Date)
            ' To Monday 8 Jan: Sketch ends before it, Bob's Build starts after it, and so do P2's tasks.
            rpt.dtEndDate.Value = #1/8/2024#
            rpt.tsGenerate.PerformClick()
            Dim g = rpt.gdCurrentReport
            Dim rows As New Dictionary(Of String, String()) From {
                {"P1", {"Ann|P1|Review|50%|In Progress", "||Handover|NIL|Not Started", "Bob|P1|Review|50%|In Progress"}},
                {"P2", {"Ann|P2|NIL||", "Cy|P2|NIL||"}}}
            Assert.Equal(order.SelectMany(Function(id) rows(id)), Enumerable.Range(1, 5).Select(Function(r) Texts(g, r, 1, 5)))
            ' The grid paints every row, the milestone's NIL too.
            g.DrawToBitmap(New Bitmap(g.Width, g.Height), g.ClientRectangle)
            Dim review As Integer = Array.IndexOf(order.SelectMany(Function(id) rows(id)).ToArray(), "Bob|P1|Review|50%|In Progress") + 1
            Assert.Equal("2d|8h|240.00|8h|16h", Texts(g, review, 10, 14))
        Finally
            rpt.Dispose()
        End Try
    End Sub

    ''' <summary>Online, the charts are those of the remote folder.</summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub MergeJoinsTheChartsTasksResourcesAndLinks(online As Boolean)
        Dim data As String = NewDataDir()
        Dim f = NewMainForm()
        Dim p2 As String = Nothing
        Using server As ServerStandIn = If(online, New ServerStandIn(), Nothing)
            ' Online, every panel saves and uploads the new project; its Timer1 ends the upload.
            Dim uploaded = Function() {f.Ctlprojectcp1, f.UctlProjectChart1, f.Uctlprojectcharter2, f.Uctlprojectcontrol2, f.Uctlprojectcost2, f.Uctlprojectlesson2,
                                       f.Uctlprojectrc2, f.UCtlProjectRisk2, f.Uctlprojectsow2, CType(f.Uctlprojectwbsm1, Control)}.All(
                                       Function(c) Not CType(c.GetType().GetProperty("Timer1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c), Timer).Enabled)
            Messages(Sub()
                         If online Then Logon(f, server)
                         CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
                         Pump(uploaded)
                         p2 = CreateProject(f, "P2", #1/1/2024#, #6/30/2024#)
                         Pump(uploaded)
                     End Sub)
            TwoPlans(data, If(online, "remote", "local"))
            Dim order = PickProjects(f.MerageChartsToolStripMenuItem, "P1", "P2")
            Assert.Equal(p2, jaltavan.App.gtxt_ProjectPath)
            Merged(Application.OpenForms.OfType(Of jaltavan.MergeCharts)().Single(), order, online)
        End Using
    End Sub

    Private Shared Sub Merged(m As jaltavan.MergeCharts, order As String(), online As Boolean)
        Try
            Dim p As Project = m.ProjectView1.Project
            Assert.True(Pump(Function() p.Tasks.Count = 6))
            Dim tasks As New Dictionary(Of String, String()) From {
                {"P1", {"Design 0", "Sketch 1 Ann", "Review 1 Ann,Bob <Sketch", "Build 0 Bob <Review"}}, {"P2", {"Test 0 Ann", "Fix 0 Cy <Test"}}}
            Assert.Equal(order.SelectMany(Function(id) tasks(id)),
                         p.Tasks.Select(Function(t) String.Join(" ", {t.Name, t.IndentLevel.ToString(), t.AssignmentsString.Replace(", ", ","),
                             String.Concat(t.Dependencies.Select(Function(d) "<" & d.DependentOfTask.Name))}.Where(Function(s) s <> ""))).ToArray())
            Assert.Equal({"Ann", "Bob", "Cy"}, p.Resources.Select(Function(r) r.Name).OrderBy(Function(r) r))
            Assert.Equal(#1/1/2024#, p.Start)
            ' Each project's tasks keep their own dates, whichever project starts the merged plan.
            Dim dates As New Dictionary(Of String, String()) From {
                {"P1", {"01-01..01-05", "01-01..01-03", "01-04..01-05", "01-08..01-11"}}, {"P2", {"01-15..01-16", "01-17..01-17"}}}
            Assert.Equal(order.SelectMany(Function(id) dates(id)), p.Tasks.Select(Function(t) String.Format("{0:MM-dd}..{1:MM-dd}", t.Start, t.Finish)))
            If online Then Return
            For Each d In {New With {.Item = m.ByWeekToolStripMenuItem, .Scale = ScaleType.ByWeek}, New With {.Item = m.ByMonthToolStripMenuItem, .Scale = ScaleType.ByMonth},
                           New With {.Item = m.ByYearToolStripMenuItem, .Scale = ScaleType.ByYear}, New With {.Item = m.ByQuarterToolStripMenuItem, .Scale = ScaleType.ByQuarter}}
                d.Item.PerformClick()
                Assert.Equal(d.Scale, m.ProjectView1.ScaleType)
            Next
            Assert.Equal(1, PreviewPages(Sub() m.PreviewToolStripMenuItem.PerformClick()))
        Finally
            m.Dispose()
        End Try
    End Sub

    ''' <summary>Opens a current-project report from the menu; act runs while it is shown.</summary>
    Private Shared Function Report(item As ToolStripItem, Optional act As Action(Of projectchart.CurrentReport) = Nothing) As FlexCell.Grid
        Dim grid As FlexCell.Grid = Nothing
        WhenShown(Of projectchart.CurrentReport)(Sub(d)
                                                     grid = d.gdCurrentReport
                                                     If act IsNot Nothing Then act(d)
                                                     d.Close()
                                                 End Sub)
        item.PerformClick()
        Return grid
    End Function

    ''' <summary>
    ''' P1 from Monday 1 Jan 2024: ten phases, each with a one-day work task (after the one before;
    ''' Ann on odd ones, Bob on even ones, the tenth at a fixed 500) and a gate milestone. Works 1 to
    ''' 3 are done and work 4 is half done. The chart panel opens it and saves a baseline with details.
    ''' </summary>
    <Fact>
    Public Sub CurrentProjectReportsShowThePlanAndItsBaseline()
        Dim data As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        SavePlan(Path.Combine(data, "local\P1\P1_chart.xml"), #1/1/2024#, Enumerable.Range(1, 10).SelectMany(
            Function(k) {String.Format("Phase {0}|0|1|0|||", k),
                         String.Format("Work {0}|1|1|{1}|{2}|{3}|{4}", k, If(k < 4, 100, If(k = 4, 50, 0)), If(k Mod 2 = 1, "Ann", "Bob"), If(k > 1, "Work " & (k - 1), ""), If(k = 10, "500", "")),
                         String.Format("Gate {0}|1|m|0||Work {0}|", k)}).ToArray())
        OpenProject(f, "P1")
        WhenShown(Of projectchart.Baseline)(Sub(d)
                                                d.txtBaseline.Text = "B1"
                                                d.rbEntire.Checked = True
                                                d.btSave.PerformClick()
                                            End Sub)
        f.UctlProjectChart1.SaveBaselineToolStripMenuItem.PerformClick()
        Dim names = Function(prefix As String) Enumerable.Range(1, 10).Select(Function(k) prefix & k).ToArray()

        Dim g = Report(f.SummaryToolStripMenuItem)
        ' Works cost 8 hours at 10 (Ann) or 20 (Bob), the tenth 500: 5 x 80 + 4 x 160 + 500.
        Assert.Equal({"01/01/2024", "01/12/2024", "28h", "In Progress", "30", "10", "2", "35%", "1540"},
                     {1, 2, 3, 4, 5, 6, 7, 10, 11}.Select(Function(r) g.Cell(r, 1).Text))
        Assert.StartsWith("B1 ", g.Cell(0, 2).Text)
        Assert.Equal("30|0", Texts(g, 5, 2, 3))

        Dim files As Tuple(Of String(), String) = Nothing
        Dim pages As Integer
        g = Report(f.TopLevelToolStripMenuItem, Sub(d)
                                                     files = Exports(d.ExcelToolStripMenuItem, d.AcrobatPdfToolStripMenuItem)
                                                     pages = PreviewPages(Sub() d.tsPreview.PerformClick())
                                                 End Sub)
        Assert.Equal(names("Phase "), Column(g, 1))
        Assert.Equal({"Completed", "In Progress", "Not Started"}, {3, 4, 5}.Select(Function(r) g.Cell(r, 5).Text))
        Assert.Equal("Phase 4|01/04/2024|01/04/2024|4h|In Progress|1d|", Texts(g, 4, 1, 7))
        Assert.Equal("Task Name|Start Date|Finish Date|Completed|Status|Duration|Resources||", files.Item1(0))
        Assert.Equal("Phase 10|01/12/2024|01/12/2024|0h|Not Started|1d|||", files.Item1(10))
        Assert.Contains("Phase 10", files.Item2)
        Assert.Equal(1, pages)

        g = Report(f.CurrentAccumulateToolStripMenuItem)
        Assert.Equal({"Unstarted task", "Started task", "Completed task"}, Column(g, 0))
        Assert.Equal({"Started task", "Completed task"}, {17, 18}.Select(Function(r) g.Cell(r, 0).Text))
        Assert.Equal(names("Gate ").Take(4).Concat(Enumerable.Range(5, 6).SelectMany(Function(k) {"Work " & k, "Gate " & k})).Concat({"Work 4", "Work 1", "Work 2", "Work 3"}), Column(g, 1))

        g = Report(f.MilestonesToolStripMenuItem)
        Assert.Equal(names("Gate "), Column(g, 1))
        Assert.Equal("Gate 10|01/12/2024", Texts(g, 10, 1, 2))

        g = Report(f.BudgetToolStripMenuItem)
        Assert.Equal(30, Column(g, 1).Length)
        Assert.Equal("Work 10|01/12/2024|01/12/2024|500|Bob", Texts(g, 29, 1, 5))

        g = Report(f.AssignmentsToolStripMenuItem)
        Assert.Equal({"Ann", "Bob"}, Column(g, 1))
        Assert.Equal("Work 9|10|0|80|Work", Texts(g, 6, 2, 6))
        Assert.Equal("Work 10|20|0|500|Fixed", Texts(g, 12, 2, 6))
    End Sub

End Class
