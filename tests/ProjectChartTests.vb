Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports DlhSoft.ProjectManagement.Framework
Imports jaltavan.pert
Imports projectchart
Imports Xunit

''' <summary>
''' The chart panel (014) as the main form hosts it: the Gantt chart generated from a WBS file and
''' the PERT table, task and progress updates, baselines, the resource sheet and its costs, the
''' chart and the issue register saved, opened, retrieved, uploaded and downloaded, sub-projects.
''' </summary>
Public Class ProjectChartTests

    ''' <summary>
    ''' Project P1 from 1 Jan 2024 (a Monday), created unless it is open already, with a WBS:
    ''' Design (1) holds Sketch (1.1, Ann) and Review (1.2 after 1.1, Ann and Bob); Build (2 after
    ''' 1.2, Bob unless buildBy says, fixed cost 500); Ship (3 after the summary task 1, nobody, a
    ''' fixed shipCost where given). The PERT table gives expected durations for 1.1, 1.2 and 2. The
    ''' chart is generated with the expected durations.
    ''' </summary>
    Friend Shared Function GeneratedChart(f As jaltavan.frmMainForm, Optional create As Boolean = True, Optional buildBy As String = "Bob", Optional shipCost As String = "") As uctlProjectChart
        Const id As String = "P1"
        If create Then
            NewDataDir()
            CreateProject(f, id, #1/1/2024#, #6/30/2024#)
        End If
        Dim dir As String = jaltavan.App.gtxt_ProjectPath
        Dim summary As New XmlDocument
        summary.Load(Path.Combine(dir, id & "_summary.xml"))
        For Each row In {"1.1 3 4", "1.2 2 1", "2 6 5"}
            Dim e As XmlElement = summary.CreateElement("PERTTable")
            e.SetAttribute("TaskNo", row.Split(" "c)(0))
            e.SetAttribute("Duration", row.Split(" "c)(1))
            e.SetAttribute("EDuration", row.Split(" "c)(2))
            summary.DocumentElement.AppendChild(e)
        Next
        summary.Save(Path.Combine(dir, id & "_summary.xml"))
        File.WriteAllText(Path.Combine(dir, id & "_wbs.xml"), "<NetronLightGraph>" & WbsNode(True, -1, "Project - " & id) &
            WbsNode(True, 0, WbsNote("1", "Design", "2")) & WbsNode(False, 1, WbsNote("1.1", "Sketch", "3", "", "Ann")) &
            WbsNode(False, 1, WbsNote("1.2", "Review", "2", "1.1", "Ann,Bob")) & WbsNode(False, 0, WbsNote("2", "Build", "4", "1.2", buildBy, "500")) &
            WbsNode(False, 0, WbsNote("3", "Ship", "1", "1", "", shipCost)) & "</NetronLightGraph>")
        CallPrivate(f, "SelectedKnowledgeArea", "Chart", 0)
        Dim c As uctlProjectChart = f.UctlProjectChart1
        WhenShown(Of frmGenerateChart)(Sub(d)
                                           d.chkPERT.Checked = True
                                           d.rbExpected.Checked = True
                                           d.btGenerate.PerformClick()
                                       End Sub)
        Click(c, c.tsGenerate)
        Return c
    End Function

    ''' <summary>A tsChart button: the panel handles the strip's ItemClicked.</summary>
    Private Shared Sub Click(c As uctlProjectChart, item As ToolStripItem)
        CallPrivate(c, "tsChart_ItemClicked", c.tsChart, New ToolStripItemClickedEventArgs(item))
    End Sub

    Friend Shared Sub ShowTab(c As uctlProjectChart, index As Integer)
        c.JaltavanTabControl1.SelectTab(index)
        CallPrivate(c, "JaltavanTabControl1_Selected", c.JaltavanTabControl1, New TabControlEventArgs(c.JaltavanTabControl1.TabPages(index), index, TabControlAction.Selected))
    End Sub

    Private Shared Function Tasks(c As uctlProjectChart) As Task()
        Return c.Project1.Project.Tasks.ToArray()
    End Function

    Private Shared Function Field(tag As Object, name As String) As String
        Return kpmslib.RetrieveXMLString(name, CStr(tag), "[", "]")
    End Function

    ''' <summary>The rows below the header, columns from 1 joined by "|".</summary>
    Private Shared Function Rows(g As FlexCell.Grid) As String()
        Return Enumerable.Range(1, g.Rows - 1).Select(Function(r) String.Join("|", Enumerable.Range(1, g.Cols - 1).Select(Function(col) g.Cell(r, col).Text))).ToArray()
    End Function

    ''' <summary>The resources panel (toolbar Resources): Ann 10 and 15 an hour, Bob 20 and 30.</summary>
    ' Update Task on the selected task: the percent complete, then OK.
    Private Shared Sub SetProgress(c As uctlProjectChart, percent As Decimal)
        WhenShown(Of TaskView)(Sub(d)
                                   d.nuCompleted.Value = percent
                                   d.btOK.PerformClick()
                               End Sub)
        c.UpdateTaskToolStripMenuItem.PerformClick()
    End Sub

    Private Shared Sub SetRates(c As uctlProjectChart)
        WhenShown(Function(frm) frm.Text = "Resources",
                  Sub(frm)
                      Dim g = CType(frm.Controls.Find("gridResources", True)(0), DataGridView)
                      g.Rows(0).SetValues("Ann", "10", "15")
                      g.Rows(1).SetValues("Bob", "20", "30")
                      CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                  End Sub)
        Click(c, c.tsResource)
    End Sub

    ''' <summary>Clicks a row of the resource sheet, then types hours into the daily grid.</summary>
    Private Shared Sub TypeHours(c As uctlProjectChart, sheetRow As Integer, ParamArray cells() As String)
        c.gdResourceSheet.SelectBlock(sheetRow, 2, sheetRow, 2)
        CallPrivate(c, "gdResourceSheet_Click", c.gdResourceSheet, EventArgs.Empty)
        For Each cell In cells
            Dim p() As String = cell.Split(","c)
            c.gdTaskDetails.Cell(CInt(p(0)), CInt(p(1))).Text = p(2)
        Next
    End Sub

    <Fact>
    Public Sub GenerateBuildsTheGanttChartFromWbsAndPertDurations()
        Dim c = GeneratedChart(NewMainForm())
        Dim shown = Tasks(c).Select(Function(t) String.Format("{0} {1} {2} {3:MM-dd}..{4:MM-dd} <{5}> {6}", t.WbsCode, t.Name, t.DurationString,
                                                              t.Start, t.Finish, String.Join(",", t.Dependencies.Select(Function(d) d.DependentOfTask.Name)), t.AssignmentsString))
        ' Sketch, Review and Build take their own expected PERT durations; a link to the summary
        ' task Design is not made.
        Assert.Equal({"1 Design 5d? 01-01..01-05 <> ", "1.1 Sketch 4d? 01-01..01-04 <> Ann", "1.2 Review 1d? 01-05..01-05 <Sketch> Ann, Bob",
                      "2 Build 5d? 01-08..01-12 <Review> Bob", "3 Ship 1d? 01-01..01-01 <> "}, shown)
        Assert.Equal("500", Field(Tasks(c)(3).Tag, "cost"))
        Assert.Equal(2, c.Project1.Project.Resources.Count)

        ' The dialog closed with its close box generates nothing: Sketch keeps its PERT 4 days.
        WhenShown(Of frmGenerateChart)(Sub(d) d.Close())
        Click(c, c.tsGenerate)
        Assert.Equal("4d?", Tasks(c)(1).DurationString)
    End Sub

    ''' <summary>
    ''' Update Task records progress, a fixed cost and the actual dates, and keeps a Finish moved
    ''' from 4 to 9 Jan, the duration following it; Milestone ticked and then Cancel changes nothing.
    ''' Progress set back below 100 % clears the actual finish, and 0 to 100 % stamps the actual start.
    ''' </summary>
    <Fact>
    Public Sub UpdateTaskRecordsProgressFixedCostActualDatesAndAMovedFinish()
        Dim c = GeneratedChart(NewMainForm())
        Dim sketch As Task = Tasks(c)(1)
        Dim span = Function() String.Format("{0:MM-dd} {1}", sketch.Finish, sketch.DurationString)
        c.Project1.SelectedTask = sketch
        WhenShown(Of TaskView)(Sub(d)
                                   d.nuCompleted.Value = 40
                                   d.rbFixed.Checked = True
                                   d.txtCost.Text = "250"
                                   d.dtFinish.Value = d.dtFinish.Value.AddDays(5)
                                   d.btOK.PerformClick()
                               End Sub)
        c.UpdateTaskToolStripMenuItem.PerformClick()
        Assert.Equal("01-09 7d?", span())
        Assert.Equal(40.0, sketch.PercentCompleted)
        Assert.Equal("In Progress", sketch.StatusString)
        Assert.Equal("250", Field(sketch.Tag, "cost"))
        Assert.NotEqual("", Field(sketch.Tag, "actualstart"))
        Assert.Equal("", Field(sketch.Tag, "actualfinish"))

        ' Opened again the dialog shows the 40 % it wrote; finishing stamps the actual finish.
        Dim shown As Decimal = -1
        WhenShown(Of TaskView)(Sub(d)
                                   shown = d.nuCompleted.Value
                                   d.nuCompleted.Value = 100
                                   d.btOK.PerformClick()
                               End Sub)
        c.UpdateTaskToolStripMenuItem.PerformClick()
        Assert.Equal(40D, shown)
        Assert.Equal("Completed", sketch.StatusString)
        Assert.NotEqual("", Field(sketch.Tag, "actualfinish"))

        WhenShown(Of TaskView)(Sub(d)
                                   d.chkMilestone.Checked = True
                                   d.btCancel.PerformClick()
                               End Sub)
        c.UpdateTaskToolStripMenuItem.PerformClick()
        Assert.Equal("01-09 7d?", span())

        ' Set back to 50 % it is in progress again: the actual finish goes, the actual start stays.
        Dim started As String = Field(sketch.Tag, "actualstart")
        SetProgress(c, 50)
        Assert.Equal({started, ""}, {Field(sketch.Tag, "actualstart"), Field(sketch.Tag, "actualfinish")})

        ' Review from 0 straight to 100 % is stamped with an actual start too.
        c.Project1.SelectedTask = Tasks(c)(2)
        SetProgress(c, 100)
        Assert.NotEqual("", Field(Tasks(c)(2).Tag, "actualstart"))
    End Sub

    <Fact>
    Public Sub UpdateProjectMarksAllWorkCompleteThroughTheDate()
        Dim c = GeneratedChart(NewMainForm())
        WhenShown(Of UpdateProject)(Sub(d)
                                        d.rbUpdateProject2.Checked = True
                                        d.rbProject.Checked = True
                                        d.nuComplete.Value = 100
                                        d.dpReschedule.Value = #1/10/2024 5:00:00 PM#
                                        d.btSend.PerformClick()
                                    End Sub)
        c.TaskInformationToolStripMenuItem.PerformClick()
        Assert.Equal(#1/10/2024 5:00:00 PM#, Tasks(c)(1).Finish)
        Assert.Equal("100%", c.Project1.Project.PercentCompletedString)
        Dim unstarted, started, completed As Integer
        c.GetTaskInfo(unstarted, started, completed)
        Assert.Equal({0, 0, 4}, {unstarted, started, completed})
    End Sub

    <Fact>
    Public Sub RescheduleMovesUncompletedWorkAfterTheDate()
        Dim c = GeneratedChart(NewMainForm())
        Dim sketch As Task = Tasks(c)(1)
        c.Project1.SelectedTask = sketch
        WhenShown(Of UpdateProject)(Sub(d)
                                        d.rbUpdateProject2.Checked = True
                                        d.rbProject2.Checked = True
                                        d.nuComplete.Value = 50
                                        d.btSend.PerformClick()
                                    End Sub)
        c.TaskInformationToolStripMenuItem.PerformClick()
        Assert.Equal(50.0, sketch.PercentCompleted)
        WhenShown(Of UpdateProject)(Sub(d)
                                        d.rbUpdateProject.Checked = True
                                        d.dpReschedule.Value = #1/15/2024#
                                        d.btSend.PerformClick()
                                    End Sub)
        c.TaskInformationToolStripMenuItem.PerformClick()
        ' Sketch's two remaining days and the tasks after it move past 15 Jan.
        Assert.Equal({"01-01..01-16", "01-17..01-17", "01-18..01-24"},
                     Tasks(c).Skip(1).Take(3).Select(Function(t) String.Format("{0:MM-dd}..{1:MM-dd}", t.Start, t.Finish)).ToArray())
    End Sub

    <Fact>
    Public Sub BaselinesAreSavedAndTheChosenOneCleared()
        Dim c = GeneratedChart(NewMainForm())
        For Each name In {"A", "B", "C"}
            WhenShown(Of Baseline)(Sub(d)
                                       d.txtBaseline.Text = name
                                       d.rbEntire.Checked = (name = "B")
                                       d.btSave.PerformClick()
                                   End Sub)
            c.SaveBaselineToolStripMenuItem.PerformClick()
        Next
        Dim file As String = Path.Combine(c.szDocPath, "P1_summary.xml")
        Dim doc As New XmlDocument
        doc.Load(file)
        Assert.Equal({0, 5, 0}, doc.SelectNodes("//BaselineSummary").Cast(Of XmlNode).Select(Function(n) n.SelectNodes("TaskDetails").Count).ToArray())
        WhenShown(Of Baseline)(Sub(d)
                                   d.txtBaseline.Text = CStr(d.cbBaseline.Items(1))
                                   d.btClear.PerformClick()
                               End Sub)
        c.ClearBaselineToolStripMenuItem.PerformClick()
        doc.Load(file)
        Assert.Equal({"A", "C"}, doc.SelectNodes("//BaselineSummary/@BaseLineDate").Cast(Of XmlNode).Select(Function(n) n.Value.Split(" "c)(0)).ToArray())
    End Sub

    <Fact>
    Public Sub BudgetReportCostsTheWorkOfAStartedTask()
        Dim f = NewMainForm()
        Dim c = GeneratedChart(f)
        SetRates(c)
        ' Sketch 40 % done: its Tag holds only the actual dates.
        c.Project1.SelectedTask = Tasks(c)(1)
        SetProgress(c, 40)
        WhenShown(Of Baseline)(Sub(d)
                                   d.rbEntire.Checked = True
                                   d.btSave.PerformClick()
                               End Sub)
        c.SaveBaselineToolStripMenuItem.PerformClick()
        Dim sketch As String = Nothing
        WhenShown(Of CurrentReport)(Sub(d)
                                        sketch = Rows(d.gdCurrentReport)(1)
                                        d.Close()
                                    End Sub)
        f.BudgetToolStripMenuItem.PerformClick()
        Assert.Equal("Sketch|01/01/2024|01/04/2024?|320|Ann", sketch)
    End Sub

    <Fact>
    Public Sub ResourceSheetCostsWorkFromRatesAndDailyHours()
        Dim c = GeneratedChart(NewMainForm())
        SetRates(c)
        ShowTab(c, 1)
        ' Work costs hours at the rate, shared by the task's assignments; Build has a fixed cost.
        Assert.Equal({"Ann|||||", "|Sketch|10|15|320|Work", "|Review|10|15|40|Work", "Bob|||||", "|Review|20|30|80|Work", "|Build|20|30|500|Fixed"}, Rows(c.gdResourceSheet))
        Assert.Equal("940", CStr(c.Project1.Project.Tag))

        ' Sketch's four days, 4 + 4 hours each; 2 hours overtime on the first day cost 15 each.
        TypeHours(c, 2, "3,3,2")
        Assert.Equal({"Sketch|Normal hours - Morning|4|4|4|4", "|Normal hours - Afternoon|4|4|4|4", "|Overtime hours|2|0|0|0"}, Rows(c.gdTaskDetails))
        Assert.Equal("01-01-24", c.gdTaskDetails.Cell(0, 3).Text)
        Assert.Equal("350", c.gdResourceSheet.Cell(2, 5).Text)
    End Sub

    <Fact>
    Public Sub ProjectTotalCountsEachFixedCostOnce()
        Dim c = GeneratedChart(NewMainForm(), buildBy:="Ann,Bob", shipCost:="300")
        SetRates(c)
        ShowTab(c, 1)
        ' Work 320 + 40 + 80; Build's 500 once though two people share it; Ship's 300 with nobody.
        Assert.Equal("1240", CStr(c.Project1.Project.Tag))
    End Sub

    <Fact>
    Public Sub TypedOvertimeOfASharedTaskIsSplitAndKeptAfterATabChange()
        Dim f = NewMainForm()
        Dim c = GeneratedChart(f)
        SetRates(c)
        Assert.Empty(Messages(Sub() ClickToolbar(f, f.tsSaveAll)))
        ShowTab(c, 1)
        ' Ann's Review: 8 hours at 10 and 1 overtime hour at 15, shared with Bob.
        TypeHours(c, 3, "3,3,1")
        Assert.Equal("47.5", c.gdResourceSheet.Cell(3, 5).Text)
        ShowTab(c, 0)
        ShowTab(c, 1)
        Assert.Equal("47.5", c.gdResourceSheet.Cell(3, 5).Text)
    End Sub

    ''' <summary>
    ''' On the shown main form: the chart picked in the project tree, its tabs clicked (resource
    ''' sheet and network diagram), then another area picked and the chart again.
    ''' </summary>
    <Fact>
    Public Sub OnTheShownFormTheTabsFillTheSheetAndNetworkAndTheChartIsLeftAndReturnedTo()
        Dim f = ShownMainForm()
        Dim c = GeneratedChart(f)
        SetRates(c)
        Dim area = Function(name As String) f.tvProject1.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = name)
        c.JaltavanTabControl1.SelectedIndex = 1
        Assert.Equal("940", CStr(c.Project1.Project.Tag))
        Assert.Equal(7, c.gdResourceSheet.Rows)
        c.JaltavanTabControl1.SelectedIndex = 3
        Dim picture As DrawablePicture = GetType(PERT).GetField("m_Picture", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c.Pert1)
        Dim boxes = picture.Drawables.OfType(Of DrawableRectangle)()
        Assert.All({"Sketch", "Review", "Build", "Ship"}, Sub(name) Assert.Contains(boxes, Function(r) r.Label.Contains(name)))
        Assert.Contains(boxes, Function(r) r.ForeColor = Color.Red)
        f.tvProject1.SelectedNode = area("Risk")
        Assert.True(f.UCtlProjectRisk2.Visible)
        Assert.False(c.Visible)
        f.tvProject1.SelectedNode = area("Chart")
        Assert.True(c.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RetrievedChartKeepsItsFixedCostsAndOvertime()
        Dim f = NewMainForm()
        Dim c = GeneratedChart(f)
        SetRates(c)
        ShowTab(c, 1)
        TypeHours(c, 2, "3,3,2", "3,4,3")
        ShowTab(c, 0)
        Assert.Empty(Messages(Sub() ClickToolbar(f, f.tsSaveAll)))
        Dim chartFile As String = Path.Combine(c.szDocPath, "P1_chart.xml")
        Dim notes As New XmlDocument
        notes.LoadXml(XDocument.Load(chartFile).Root.Attribute("Notes").Value)
        Assert.Equal("[cost]500[/cost]", notes.SelectSingleNode("//Value[@TaskName='Build']/@Cost").Value)
        Assert.Equal({"2", "3", "0", "0"}, notes.SelectNodes("//WorkTime[@TaskName='Sketch']/@OverTime").Cast(Of XmlNode).Select(Function(n) n.Value).ToArray())
        Assert.Equal("01/12/2024?", XDocument.Load(Path.Combine(c.szDocPath, "P1_summary.xml")).Root.Element("ScheduleTable").@FinishDate)

        ' A new chart from the WBS, then Retrieve of the saved one.
        WhenShown(Of frmGenerateChart)(Sub(d) d.btGenerate.PerformClick())
        Click(c, c.tsGenerate)
        AnswerFileDialog(chartFile)
        Click(c, c.tsRetrieve)
        ShowTab(c, 1)
        Assert.Equal({"Ann|||||", "|Sketch|10|15|395|Work", "|Review|10|15|40|Work", "Bob|||||", "|Review|20|30|80|Work", "|Build|20|30|500|Fixed"}, Rows(c.gdResourceSheet))
    End Sub

    <Fact>
    Public Sub IssueRegisterIsEditedSavedReopenedAndCounted()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        Dim c As uctlProjectChart = f.UctlProjectChart1
        Dim g As FlexCell.Grid = c.gridIssue
        Dim actions() As String = {"Approve", "Defer", "Need Additional Informaiton", "Approve", "Escalate", "", "Disapprove"}
        For i As Integer = 0 To actions.Length - 1
            g.Cell(2 + i, 1).Text = (i + 1).ToString()
            g.Cell(2 + i, 14).Text = actions(i)
        Next
        ' A dotted issue number leaves the Issue Type picked from its list as it is.
        g.Cell(2, 2).Text = "Technical"
        g.Cell(2, 1).Text = "1.2"
        Assert.Equal("Technical", g.Cell(2, 2).Text)
        ' Rows: one more before issue 2, then issue 7 deleted. Columns: "Owner" before column 5;
        ' "Issue No." can't be deleted.
        g.SelectBlock(3, 1, 3, 1)
        c.AddRowToolStripMenuItem.PerformClick()
        g.SelectBlock(9, 1, 9, 1)
        c.DToolStripMenuItem.PerformClick()
        g.SelectBlock(2, 5, 2, 5)
        WhenShown(Of jaltavan.control.frmAddColumnName)(Sub(d)
                                           d.txtColumnName.Text = "Owner"
                                           d.rbText.Checked = True
                                           d.btSave.PerformClick()
                                       End Sub)
        c.AddColumnToolStripMenuItem.PerformClick()
        g.SelectBlock(2, 1, 2, 1)
        c.DeleteColumnToolStripMenuItem.PerformClick()
        Assert.Equal({"Issue No.", "Owner", "Management Action"}, {g.Cell(0, 1).Text, g.Cell(0, 5).Text, g.Cell(0, 15).Text})
        Assert.Empty(Messages(Sub() ClickToolbar(f, f.tsSaveAll)))

        OpenProject(f, "P1")
        Assert.Equal({"", "Owner", "6"}, {c.gridIssue.Cell(3, 1).Text, c.gridIssue.Cell(0, 5).Text, c.gridIssue.Cell(8, 1).Text})
        Dim approve, disapprove, defer, info, other As Integer
        c.GetIssues(approve, disapprove, defer, info, other)
        Assert.Equal({2, 0, 1, 1, 1}, {approve, disapprove, defer, info, other})
    End Sub

    <Fact>
    Public Sub SubProjectIsAddedOnceWithItsTasks()
        Dim f = NewMainForm()
        Dim c = GeneratedChart(f)
        Assert.Empty(Messages(Sub() ClickToolbar(f, f.tsSaveAll)))
        CreateProject(f, "P2", #2/1/2024#, #6/30/2024#)
        WhenShown(Of jaltavan.frmSubProject)(Sub(d)
                                                 d.ListProjects.SelectedIndex = 0
                                                 d.btAdd.PerformClick()
                                                 d.rbDetails.Checked = True
                                                 d.btClose.PerformClick()
                                             End Sub)
        f.CreateToolStripMenuItem.PerformClick()
        ' P1 spans its plan; its tasks follow one level down, with their links and people.
        Dim outline = Tasks(c).Select(Function(t) String.Format("{0} {1} {2:MM-dd}..{3:MM-dd} {4}", t.WbsCode, t.Name, t.Start, t.Finish, t.AssignmentsString)).ToArray()
        Assert.Equal({"1 P1 01-01..01-12 ", "1.1 Design 01-01..01-05 ", "1.1.1 Sketch 01-01..01-04 Ann", "1.1.2 Review 01-05..01-05 Ann, Bob",
                      "1.2 Build 01-08..01-12 Bob", "1.3 Ship 01-01..01-01 "}, outline)
        Assert.Equal("500", Field(Tasks(c)(4).Tag, "cost"))

        ' Closed again with P1 still chosen, the chart already holds it and it is not added twice.
        WhenShown(Of jaltavan.frmSubProject)(Sub(d) d.btClose.PerformClick())
        f.CreateToolStripMenuItem.PerformClick()
        Assert.Equal(6, Tasks(c).Length)

        ' Ann renamed in this chart's resources: the added tasks are hers and show the new name.
        WhenShown(Function(frm) frm.Text = "Resources",
                  Sub(frm)
                      CType(frm.Controls.Find("gridResources", True)(0), DataGridView).Rows(0).Cells(0).Value = "Anne"
                      CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                  End Sub)
        Click(c, c.tsResource)
        Assert.Equal({"Anne", "Anne, Bob"}, {Tasks(c)(2).AssignmentsString, Tasks(c)(3).AssignmentsString})
        ' Added once more directly, the sub-project reports its success.
        Assert.True(c.AddSubProject("P1", False))
    End Sub

    <Fact>
    Public Sub OnlineSaveUploadsChartAndIssuesAndDownloadBringsThemBack()
        Using server As New ServerStandIn()
            Dim f = NewMainForm()
            Dim panels() As Control = {f.Ctlprojectcp1, f.UctlProjectChart1, f.Uctlprojectcharter2, f.Uctlprojectcontrol2, f.Uctlprojectcost2,
                                       f.Uctlprojectlesson2, f.Uctlprojectrc2, f.UCtlProjectRisk2, f.Uctlprojectsow2, f.Uctlprojectwbsm1}
            Dim uploaded As Func(Of Boolean) = Function() panels.All(Function(p) Not CType(p.GetType().GetProperty("Timer1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Timer).Enabled)
            Messages(Sub()
                         NewDataDir()
                         Logon(f, server)
                         CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
                         Pump(uploaded)
                     End Sub)
            Dim c = GeneratedChart(f, False)
            c.gridIssue.Cell(2, 1).Text = "1"
            c.gridIssue.Cell(2, 14).Text = "Defer"
            Dim msgs = Messages(Sub()
                                    ClickToolbar(f, f.tsSaveAll)
                                    Pump(uploaded)
                                End Sub)
            Assert.Equal(Enumerable.Repeat("Success", 10), msgs)
            ' The zip brought the chart, with Build's fixed cost in its Notes, and the issues.
            Dim onServer As String = Path.Combine(server.DataDir, "projects", "P1", "P1_")
            Assert.Contains("[cost]500[/cost]", XDocument.Load(onServer & "chart.xml").Root.Attribute("Notes").Value)
            Assert.Contains("Defer", File.ReadAllText(onServer & "issue.xml"))
            Assert.Null(XDocument.Load(Path.Combine(server.DataDir, "data.xml")).Descendants("lockTable").FirstOrDefault(Function(x) x.@table = "issue"))

            File.Delete(Path.Combine(c.szDocPath, "P1_issue.xml"))
            c.gridIssue.Cell(2, 14).Text = ""
            Assert.Empty(Messages(Sub() Click(c, c.tsDownload)))
            Assert.Equal("Defer", c.gridIssue.Cell(2, 14).Text)
        End Using
    End Sub
End Class
