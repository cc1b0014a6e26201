Imports System.IO
Imports Xunit

''' <summary>
''' Part 008, closure administration: the closure summary with its 25 ratings, the lessons-learnt
''' grid, the confirm-to-close box, saved offline and online and printed as a PDF.
''' </summary>
Public Class LessonTests

    Private Shared Function Res(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    ''' <summary>Writes the closure summary and picks one rating in each of the five groups.</summary>
    Private Shared Sub Fill(c As jaltavan.lessonlearned.uctlprojectlesson, reason As String)
        c.txtReason.Text = reason
        c.txtHighlight.Text = "New pier design"
        c.txtSummary.Text = "Order steel early"
        c.txtObjectives.Text = "All met"
        c.txtOutcomes.Text = "Traffic halved"
        c.txtOutputs.Text = "One bridge"
        c.txtSchedule.Text = "Two weeks late"
        c.txtBudget.Text = "On budget"
        c.txtRecommendations.Text = "Well run"
        c.rbGood_Obj.Checked = True
        c.rbExcellence_OC.Checked = True
        c.rbPoor_OP.Checked = True
        c.rbVGood_Sch.Checked = True
        c.rbFair_BD.Checked = True
    End Sub

    Private Shared Function Ratings(c As jaltavan.lessonlearned.uctlprojectlesson) As Boolean()
        Return {c.rbGood_Obj.Checked, c.rbExcellence_OC.Checked, c.rbPoor_OP.Checked, c.rbVGood_Sch.Checked, c.rbFair_BD.Checked}
    End Function

    Private Shared Sub ClickLesson(c As jaltavan.lessonlearned.uctlprojectlesson, item As ToolStripItem)
        CallPrivate(c, "tsLesson_ItemClicked", c.tsLesson, New ToolStripItemClickedEventArgs(item))
    End Sub

    <Fact>
    Public Sub SaveThenOpenShowsTheSameLessonsAndRatings()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PL1", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectlesson2
        Fill(c, "Bridge open")
        c.chkCloseProject.Checked = True
        Dim g = c.gridLesson
        g.Cell(1, 2).Text = "Piling"
        ' A row above the selected one, and a numeric column from frmAddColumnName (part 001).
        g.SelectBlock(1, 2, 1, 2)
        c.AddRowToolStripMenuItem.PerformClick()
        g.SelectBlock(1, 5, 1, 5)
        WhenShown(Of jaltavan.control.frmAddColumnName)(Sub(d)
                                                             d.txtColumnName.Text = "Cost"
                                                             d.rbNum.Checked = True
                                                             d.numDec.Value = 1
                                                             d.btSave.PerformClick()
                                                         End Sub)
        c.AddColumnToolStripMenuItem.PerformClick()
        g.Cell(2, 5).Text = "12.5"
        ClickToolbar(f, f.tsSaveAll)

        f = NewMainForm()
        OpenProject(f, "PL1")
        c = f.Uctlprojectlesson2
        g = c.gridLesson
        Assert.Equal({"Bridge open", "New pier design", "Order steel early", "All met", "Traffic halved", "One bridge", "Two weeks late", "On budget", "Well run"},
                     {c.txtReason.Text, c.txtHighlight.Text, c.txtSummary.Text, c.txtObjectives.Text, c.txtOutcomes.Text,
                      c.txtOutputs.Text, c.txtSchedule.Text, c.txtBudget.Text, c.txtRecommendations.Text})
        Assert.Equal({True, True, True, True, True}, Ratings(c))
        Assert.True(c.chkCloseProject.Checked)
        Assert.Equal({"", "Piling", "Cost", "12.5", "Remarks"}, {g.Cell(1, 2).Text, g.Cell(2, 2).Text, g.Cell(0, 5).Text, g.Cell(2, 5).Text, g.Cell(0, 6).Text})
        Assert.Equal({FlexCell.CellTypeEnum.Number, FlexCell.MaskEnum.Decimal}, {g.Column(5).CellType, g.Column(5).Mask})
    End Sub

    <Fact>
    Public Sub EachProjectShowsOnlyItsOwnRatings()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PL8", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectlesson2
        Fill(c, "Bridge open")
        ClickToolbar(f, f.tsSaveAll)
        ' A new project has no closure file; it is saved at once, with no rating.
        CreateProject(f, "PL9", #1/8/2024#, #6/28/2024#)
        Assert.Equal({False, False, False, False, False}, Ratings(c))
        OpenProject(f, "PL8")
        Assert.Equal({True, True, True, True, True}, Ratings(c))
        OpenProject(f, "PL9")
        Assert.Equal({False, False, False, False, False}, Ratings(c))
    End Sub

    <Fact>
    Public Sub GridKeepsActivityNoAndDropsAColumnLeftWithoutAName()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PL2", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectlesson2
        Dim g = c.gridLesson
        g.SelectBlock(1, 1, 1, 1)
        c.DeleteColumnToolStripMenuItem.PerformClick()
        Assert.Equal({6, "Activity No."}, {g.Cols, g.Cell(0, 1).Text})
        g.SelectBlock(1, 2, 1, 2)
        WhenShown(Of jaltavan.control.frmAddColumnName)(Sub(d) d.btCancel.PerformClick())
        c.AddColumnToolStripMenuItem.PerformClick()
        Assert.Equal({6, "Activitives"}, {g.Cols, g.Cell(0, 2).Text})
        c.DeleteColumnToolStripMenuItem.PerformClick()
        g.Cell(2, 2).Text = "Piling"
        c.DeleteRowToolStripMenuItem.PerformClick()
        Assert.Equal({5, "Description", 28, "Piling"}, {g.Cols, g.Cell(0, 2).Text, g.Rows, g.Cell(1, 2).Text})
    End Sub

    <Fact>
    Public Sub SummaryShowsWhetherTheProjectIsConfirmedToClose()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PL3", #1/8/2024#, #6/28/2024#)
        Dim closing = Function()
                          CallPrivate(f, "SelectedKnowledgeArea", "Summary", 0)
                          Return f.UCtlProjectsummary2.lvProjectStatus.Items.Cast(Of ListViewItem).Last().SubItems(1).Text
                      End Function
        Assert.Equal("NO", closing())
        f.Uctlprojectlesson2.chkCloseProject.Checked = True
        Assert.Equal("YES", closing())
    End Sub

    <Fact>
    Public Sub RetrieveTakesTheGridFromTheChosenFileAndTheSummaryFromThisProject()
        Dim data = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PL4", #1/8/2024#, #6/28/2024#)
        f.Uctlprojectlesson2.gridLesson.Cell(1, 2).Text = "Piling"
        ClickToolbar(f, f.tsSaveAll)
        CreateProject(f, "PL5", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectlesson2
        Fill(c, "Ferry open")
        ClickToolbar(f, f.tsSaveAll)
        c.txtReason.Text = "unsaved"
        AnswerFileDialog(Path.Combine(data, "local", "PL4", "PL4_lesson.xml"))
        ClickLesson(c, c.tsRetrieve)
        Assert.Equal({"Piling", "Ferry open"}, {c.gridLesson.Cell(1, 2).Text, c.txtReason.Text})
    End Sub

    <Fact>
    Public Sub PreviewWritesTheClosureReportWithTheRatingsAsPdf()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PL6", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectlesson2
        Fill(c, "Bridge open")
        Dim pages = CharterTests.PdfTextsWrittenBy(Sub() ClickLesson(c, c.tsPreview))
        Assert.Equal(3, pages.Length)
        Assert.Contains("Reasons for Closing: Bridge open Highlight and innovations: New pier design Summary of Recommendations: Order steel early Against Objectives: Good All met", pages(0))
        Assert.Contains("Against Outcomes: Excellence Traffic halved Against Outputs: Poor One bridge Against Schedule: Very Good Two weeks late Against Budget: Fair On budget", pages(1))
        Assert.Contains("Overall Performance: Well run", pages(2))
    End Sub

    <Fact>
    Public Sub OnlineSaveUploadsTheClosureDownloadBringsItBackAndALockStopsTheSave()
        Using server As New ServerStandIn()
            Dim f = CharterTests.OnlineProject(server, "PL7")
            Dim c = f.Uctlprojectlesson2
            Fill(c, "Bridge open")
            c.gridLesson.Cell(1, 2).Text = "Piling"
            Assert.Contains("Success", CharterTests.Saving(f, Sub() ClickToolbar(f, f.tsSaveAll)))
            Dim onServer = Path.Combine(server.DataDir, "projects", "PL7", "PL7_lesson")
            Assert.Contains("Reason=""Bridge open""", File.ReadAllText(onServer & "2.xml"))
            Assert.Contains(">Piling<", File.ReadAllText(onServer & ".xml"))

            ' Another machine: the project opens blank, Download fetches the server's closure.
            NewDataDir()
            OpenProject(f, "PL7")
            Assert.Equal("", c.txtReason.Text)
            Assert.Empty(Messages(Sub() ClickLesson(c, c.tsDownload)))
            Assert.Equal({"Bridge open", "Piling"}, {c.txtReason.Text, c.gridLesson.Cell(1, 2).Text})

            ' The save released the lock; while another user holds it, nothing is uploaded.
            Assert.Equal("OK", CharterTests.LockAs(server, "PL7", "lesson", "bob"))
            c.txtReason.Text = "Changed"
            Assert.Contains(Res("LessonRecordLock"), CharterTests.Saving(f, Sub() ClickToolbar(f, f.tsSaveAll)))
            Assert.Contains("Reason=""Bridge open""", File.ReadAllText(onServer & "2.xml"))
        End Using
    End Sub

End Class
