Imports System.IO
Imports projectchart
Imports Xunit

''' <summary>
''' The summary panel (012) as the main form shows it: the counts it pulls from the other
''' panels, the plan's dates and the earned-value figures, on every visit; and its print preview.
''' </summary>
Public Class SummaryTests

    ''' <summary>
    ''' Project S1 from 14 days back, its chart generated from a WBS: Design (2 days, fixed cost
    ''' 600), Build (2 days after Design, fixed cost 400), Ship (1 day after Build, no cost).
    ''' </summary>
    Private Shared Function Plan(f As jaltavan.frmMainForm) As uctlProjectChart
        NewDataDir()
        Dim dir As String = Nothing
        Messages(Sub() dir = CreateProject(f, "S1", Today.AddDays(-14), Today.AddDays(60)))
        File.WriteAllText(Path.Combine(dir, "S1_wbs.xml"), "<NetronLightGraph>" & WbsNode(True, -1, "Project - S1") & WbsNode(False, 0, WbsNote("1", "Design", "2", "", "Ann", "600", "F")) &
                          WbsNode(False, 0, WbsNote("2", "Build", "2", "1", "Ann", "400", "F")) & WbsNode(False, 0, WbsNote("3", "Ship", "1", "2", "", "", "F")) & "</NetronLightGraph>")
        CallPrivate(f, "SelectedKnowledgeArea", "Chart", 0)
        Dim c As uctlProjectChart = f.UctlProjectChart1
        WhenShown(Of frmGenerateChart)(Sub(d) d.btGenerate.PerformClick())
        CallPrivate(c, "tsChart_ItemClicked", c.tsChart, New ToolStripItemClickedEventArgs(c.tsGenerate))
        Return c
    End Function

    Private Shared Sub SaveBaseline(c As uctlProjectChart)
        WhenShown(Of Baseline)(Sub(d)
                                   d.txtBaseline.Text = "B"
                                   d.btSave.PerformClick()
                               End Sub)
        c.SaveBaselineToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>Shows Summary as the user does and returns its status list, one "name=value" a row.</summary>
    Private Shared Function Visit(f As jaltavan.frmMainForm) As String()
        CallPrivate(f, "SelectedKnowledgeArea", "Summary", 0)
        Return f.UCtlProjectsummary2.lvProjectStatus.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub SummaryShowsTheCurrentCountsDatesAndEarnedValueOnEveryVisit()
        Dim f = NewMainForm()
        Dim c = Plan(f)
        ' Registers: change requests by status, issues by management action, requirements,
        ' risks, stakeholders and team members under their lists' roots, charter, closure.
        Dim g = f.Uctlprojectcontrol2.gridControl
        For Each r In {"1 Open", "2 Close", "3 Pending", "4 Pending", "5 Rejected"}
            g.Cell(CInt(r(0).ToString()), 1).Text = "CR" & r(0)
            g.Cell(CInt(r(0).ToString()), 11).Text = r.Substring(2)
        Next
        Dim actions() As String = {"Approve", "Defer", "Defer", "Need Additional Informaiton", "Escalate"}
        For r = 1 To actions.Length
            c.gridIssue.Cell(r, 1).Text = r.ToString()
            c.gridIssue.Cell(r, 14).Text = actions(r - 1)
        Next
        f.Uctlprojectsow2.gridSOW.Cell(1, 1).Text = "1"
        f.Uctlprojectsow2.gridSOW.Cell(2, 1).Text = "2"
        f.UCtlProjectRisk2.gridRisk.Cell(1, 1).Text = "R1"
        f.Ctlprojectcp1.tvcp.Nodes.Add("Stakeholder List").Nodes.Add("ann")
        Dim team = f.Uctlprojectrc2.tvProjectTeam.Nodes.Add("Project Team")
        For Each m In {"bob", "carl", "dora"}
            team.Nodes.Add(m)
        Next
        f.Uctlprojectcharter2.txtApprovedBy.Text = "Kim"
        f.Uctlprojectcharter2.dtApproveddate.Value = #3/4/2024 10:00:00 AM#
        f.Uctlprojectlesson2.chkCloseProject.Checked = True

        ' A first visit gives the chart its costs (1000) for the baseline, the budget. Then Design
        ' is done at 800 and Build half done: 60 % of the work, costs 1200.
        Visit(f)
        SaveBaseline(c)
        For Each p In {"0 100 800", "1 50 400"}
            Dim v = p.Split(" "c)
            c.Project1.SelectedTask = c.Project1.Project.Tasks(CInt(v(0)))
            WhenShown(Of jaltavan.pert.TaskView)(Sub(d)
                                                     d.nuCompleted.Value = CDec(v(1))
                                                     d.rbFixed.Checked = True
                                                     d.txtCost.Text = v(2)
                                                     d.btOK.PerformClick()
                                                 End Sub)
            c.UpdateTaskToolStripMenuItem.PerformClick()
        Next

        Dim expected() As String = {"Project Charter=Approved by Kim at " & #3/4/2024 10:00:00 AM#.ToUniversalTime(), "No. of Requirements=2",
            "No. of team members=3", "No. of Stakeholders=1",
            "No. of Change Requests=Opened : 1    Closed : 1     Pending : 2     Resolved : 0     Other : 1",
            "No. of Issues=Approved : 1     Disapproved : 0     Deferred : 2     Need Additional Information : 1     Other : 1",
            "No. of Risks=1", "No. of Unstarted Tasks=1", "No. of Started Tasks=1", "No. of Completed Tasks=1", "Confirm to close project=YES"}
        Assert.Equal(expected, Visit(f))
        Assert.Equal(expected, Visit(f))
        ' A change to a register shows on the next visit.
        g.Cell(1, 11).Text = "Resolved"
        Assert.Contains("No. of Change Requests=Opened : 0    Closed : 1     Pending : 2     Resolved : 1     Other : 1", Visit(f))

        ' The chart's dates; its planned finish is past, so the planned value is the whole budget
        ' 1000; earned 600, costs 1200.
        Dim s = f.UCtlProjectsummary2, proj = c.Project1.Project
        Assert.Equal({proj.StartString, proj.FinishString, "60%", "1000", "1200", "In Progress"},
                     {s.txtExpectedStartDate.Text, s.txtExpectedCompletionDate.Text, s.txtPercentageofCompletion.Text, s.txtPlannedCost.Text, s.txtActualCost.Text, s.txtStatus.Text})
        Assert.Equal({"-600.00", "-400.00", "0.50", "0.60", "2000.00", "800.00", "-1000.00"},
                     {s.txtCostVariance.Text, s.txtScheduleVariance.Text, s.txtCPI.Text, s.txtSPI.Text, s.txtEAC.Text, s.txtETC.Text, s.txtVAC.Text})
        ' Warnings beside the CPI and SPI below 1 and the negative CV, SV and VAC.
        Assert.Equal({True, True, True, True, False, False, True},
                     {s.pb1, s.pb2, s.pb3, s.pb4, s.pb5, s.pb6, s.pb7}.Select(Function(p) p.Image IsNot Nothing AndAlso p.Image Is p.InitialImage).ToArray())
        ' The performance bar shows the percentage and can't be dragged away from it.
        Assert.Equal(60, s.tbPerformance.Value)
        s.tbPerformance.Value = 90
        Assert.Equal(60, s.tbPerformance.Value)
    End Sub

    <Fact>
    Public Sub BaselineSavedBeforeAnyCostGivesAZeroBudget()
        Dim f = NewMainForm()
        Dim c = Plan(f)
        ' The chart has no costs yet, so the baseline's budget is empty.
        SaveBaseline(c)
        Assert.Equal(11, Visit(f).Length)
        Dim s = f.UCtlProjectsummary2
        Assert.Equal({"0", "1000", "0.00", "NIL", "NIL", "NIL"}, {s.txtPlannedCost.Text, s.txtActualCost.Text, s.txtScheduleVariance.Text, s.txtCPI.Text, s.txtSPI.Text, s.txtEAC.Text})
    End Sub

    <Fact>
    Public Sub PreviewPrintsTheSummary()
        Dim f = ShownMainForm()
        Plan(f)
        Visit(f)
        Dim s = f.UCtlProjectsummary2
        Dim printed As Object = Nothing
        Dim pages() As Bitmap = PrintFormPages(Sub() CallPrivate(s, "tsSummary_ItemClicked", s.tsSummary, New ToolStripItemClickedEventArgs(s.tsPreview)), printed)
        Assert.Same(s.SplitContainer1, printed)
        Assert.Single(pages)
        ' The list's rows stand on the page where the list stands in the split container, within
        ' the margins of 100 and scaled down to their width.
        Dim scale As Double = Math.Min(1, (pages(0).Width - 200) / s.SplitContainer1.Width)
        Dim top As Integer = s.SplitContainer1.PointToClient(s.lvProjectStatus.PointToScreen(Point.Empty)).Y
        Assert.NotEmpty(Pixels(pages(0), Color.Black, 100 + CInt(top * scale), 100 + CInt(s.SplitContainer1.Height * scale), 100, pages(0).Width - 100))
        f.Dispose()
    End Sub
End Class
