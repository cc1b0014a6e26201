Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports jaltavan.wbs
Imports jaltavan.wbs2
Imports Xunit

''' <summary>
''' The WBS panel (013) as the main form hosts it, its PERT entry and weights, and the
''' PERT Gantt. Most tests leave the main form unshown; a shape is clicked through the diagram's own
''' OnMouseDown, and tool strips through the panels' own ItemClicked handlers.
''' </summary>
Public Class WbsTests

    Private Shared Function Wbs(f As jaltavan.frmMainForm) As uctlprojectwbsm
        CallPrivate(f, "SelectedKnowledgeArea", "Work Breakdown Structure", 0)
        Return f.Uctlprojectwbsm1
    End Function

    Private Shared Sub Pick(w As uctlprojectwbsm, s As ShapeBase)
        Dim c As LithiumControl = w.wbscontrol
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, s.Bounds.X + 5 + c.AutoScrollPosition.X, s.Bounds.Y + 5 + c.AutoScrollPosition.Y, 0)
        CallPrivate(c, "OnMouseDown", e)
    End Sub

    ''' <summary>Add Child of the shape with this text: the new shape.</summary>
    Private Shared Function AddChild(w As uctlprojectwbsm, parent As String) As ShapeBase
        Pick(w, Shape(w, parent))
        w.mnuAddChild.PerformClick()
        Return w.wbscontrol.Shapes.Last()
    End Function

    Private Shared Function Shape(w As uctlprojectwbsm, text As String) As ShapeBase
        Return w.wbscontrol.Shapes.Single(Function(s) s.Text = text)
    End Function

    ''' <summary>Picks the task, types a description, duration and after-task, and stores it (Add).</summary>
    Private Shared Sub Edit(w As uctlprojectwbsm, text As String, desc As String, duration As Integer, after As String)
        Pick(w, Shape(w, text))
        w.txtTaskDescription.Text = desc
        w.NumDuration.Value = duration
        w.txtAfterTask.Text = after
        CallPrivate(w.btAdd, "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Function Texts(w As uctlprojectwbsm) As String
        Return String.Join(",", w.wbscontrol.Shapes.Select(Function(s) s.Text))
    End Function

    Private Shared Sub Tool(strip As ToolStrip, item As ToolStripItem)
        CallPrivate(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(item))
    End Sub

    ''' <summary>The WBS toolbar's PERT button; act answers the PERT entry dialog, which is then closed.</summary>
    Private Shared Sub Pert(w As uctlprojectwbsm, act As Action(Of frmPERTEntry))
        Dim err As Exception = Nothing
        WhenShown(Of frmPERTEntry)(Sub(d)
                                       Try
                                           act(d)
                                       Catch ex As Exception
                                           err = ex
                                       End Try
                                       d.Close()
                                   End Sub)
        Tool(w.tsWBS, w.tsPERT)
        If err IsNot Nothing Then Throw New Exception("in the PERT dialog", err)
    End Sub

    ''' <summary>Tasks 1 (1.1, 1.2) and 2 (2.1); 1.2 comes after 1.1 and 2.1 after 1.2.</summary>
    Private Shared Function PlanProject(f As jaltavan.frmMainForm) As uctlprojectwbsm
        CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        Dim w = Wbs(f)
        AddChild(w, "Project - P1")
        AddChild(w, "Project - P1")
        AddChild(w, "Task - {1}")
        AddChild(w, "Task - {1}")
        AddChild(w, "Task - {2}")
        Edit(w, "Task - {1.1}", "Design", 2, "")
        Edit(w, "Task - {1.2}", "Build", 3, "1.1")
        Edit(w, "Task - {2.1}", "Test", 4, "1.2")
        Return w
    End Function

    ''' <summary>
    ''' Tasks added under the root and under a task, one with its details and a person of the
    ''' Team panel, are saved with the project and come back, details included, when it is opened.
    ''' </summary>
    <Fact>
    Public Sub TasksAddedAndSavedComeBackWhenTheProjectIsOpened()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        f.Uctlprojectrc2.tvProjectTeam.Nodes.Add("Project Team").Nodes.Add("ann")
        f.Uctlprojectrc2.tvProjectTeam.Nodes(0).Nodes.Add("bob")
        Dim w = Wbs(f)
        AddChild(w, "Project - P1")
        AddChild(w, "Project - P1")
        AddChild(w, "Task - {1}")
        AddChild(w, "Task - {1}")
        Pick(w, Shape(w, "Task - {1.2}"))
        w.txtTaskDescription.Text = "Design"
        w.lbPerson.SetSelected(1, True)
        w.NumDuration.Value = 5
        w.rbFixed.Checked = True
        w.numCost.Value = 250
        w.txtAfterTask.Text = "1.1"
        CallPrivate(w.btAdd, "OnClick", EventArgs.Empty)
        ClickToolbar(f, f.tsSaveAll)

        CreateProject(f, "P2", #1/1/2024#, #6/30/2024#)
        Assert.Equal("Project - P2", Texts(w))
        OpenProject(f, "P1")
        Wbs(f)
        Assert.Equal("Project - P1,Task - {1},Task - {2},Task - {1.1},Design{1.2}", Texts(w))
        Pick(w, Shape(w, "Design{1.2}"))
        Assert.Equal({"1.2", "Design", "bob", "5", "True", "250", "1.1"},
                     {w.txtTaskNo.Text, w.txtTaskDescription.Text, String.Join(",", w.lbPerson.SelectedItems.Cast(Of String)),
                      w.NumDuration.Text, w.rbFixed.Checked.ToString(), w.numCost.Value.ToString("0"), w.txtAfterTask.Text})
    End Sub

    ''' <summary>A task added after a sibling was deleted takes one more than the highest sibling number.</summary>
    <Fact>
    Public Sub AddChildAfterADeleteGivesAFreshNumber()
        NewDataDir()
        Dim f = NewMainForm()
        Dim w = PlanProject(f)
        AddChild(w, "Project - P1")
        For Each t In {"Task - {2}", "Design{1.1}"}
            Pick(w, Shape(w, t))
            w.mnuDelete.PerformClick()
        Next
        Assert.Equal("Task - {4}", AddChild(w, "Project - P1").Text)
        Assert.Equal("Task - {1.3}", AddChild(w, "Task - {1}").Text)
    End Sub

    ''' <summary>Retrieve opens a saved WBS; Add Child of the root then numbers the next core task.</summary>
    <Fact>
    Public Sub AddChildAfterRetrieveNumbersTheRootsAndDeeperChildren()
        NewDataDir()
        Dim f = NewMainForm()
        Dim dir As String = CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        Dim w = Wbs(f)
        AddChild(w, "Project - P1")
        AddChild(w, "Project - P1")
        ClickToolbar(f, f.tsSaveAll)
        w.mnuNewDiagram.PerformClick()
        AnswerFileDialog(Path.Combine(dir, "P1_wbs.xml"))
        Tool(w.tsWBS, w.tsRetrieve)
        Assert.Equal("Project - P1,Task - {1},Task - {2}", Texts(w))
        AddChild(w, "Project - P1")
        AddChild(w, "Task - {2}")
        Assert.Equal("Project - P1,Task - {1},Task - {2},Task - {3},Task - {2.1}", Texts(w))
        Assert.Equal("3", kpmslib.RetrieveXMLString("TaskNo", Shape(w, "Task - {3}").Note, "[", "]"))
    End Sub

    ''' <summary>
    ''' An after-task must be another existing task without children, or it is cleared with a
    ''' message; Add stores nothing for a task after itself, or with "[" or "]" in a text, which
    ''' would break the Note.
    ''' </summary>
    <Fact>
    Public Sub AfterTaskAndTextChecksKeepTheNotesValid()
        NewDataDir()
        Dim f = NewMainForm()
        Dim w = PlanProject(f)
        Pick(w, Shape(w, "Build{1.2}"))
        Dim res = Function(key As String) kpmslib.g_res.GetString(key, kpmslib.g_culture1)
        Dim leave = Function(after As String)
                        w.txtAfterTask.Text = after
                        Return String.Join("|", Messages(Sub() CallPrivate(w.txtAfterTask, "OnLeave", EventArgs.Empty))) & "=" & w.txtAfterTask.Text
                    End Function
        Assert.Equal(res("NoSelfTaskDependency") & "=", leave("1.2"))
        Assert.Equal(res("InvalidTaskDependency") & "=", leave("1"))
        Assert.Equal(res("NotFoundTaskDependency") & "=", leave("9"))
        Assert.Equal("=1.1", leave("1.1"))

        Dim note As String = Shape(w, "Build{1.2}").Note
        w.txtTaskDescription.Text = "Rebuild"
        w.txtAfterTask.Text = "1.2"
        Assert.Equal({res("TaskDependency")}, Messages(Sub() CallPrivate(w.btAdd, "OnClick", EventArgs.Empty)))
        w.txtAfterTask.Text = "1.1"
        w.txtDeliverables.Text = "[Cost]9[/Cost]"
        Assert.Empty(Messages(Sub() CallPrivate(w.btAdd, "OnClick", EventArgs.Empty)))
        Assert.Equal(note, Shape(w, "Build{1.2}").Note)
    End Sub

    ''' <summary>Preview hands the tree diagram to the print form, which prints it.</summary>
    <Fact>
    Public Sub PreviewPrintsTheTree()
        NewDataDir()
        Dim f = ShownMainForm()
        Dim w = PlanProject(f)
        Dim printed As Object = Nothing
        Dim pages() As Bitmap = PrintFormPages(Sub() Tool(w.tsWBS, w.tsPreview), printed)
        Assert.Same(w.wbscontrol, printed)
        Assert.Single(pages)
        ' The boxes, lines and texts of the diagram are drawn in black between the header and footer.
        Assert.NotEmpty(Pixels(pages(0), Color.Black, 100, pages(0).Height - 100, 0, pages(0).Width))
        f.Dispose()
    End Sub

    ''' <summary>Print in the print form sends the page to the printer, the PDF queue, laid out as the preview.</summary>
    <Fact>
    Public Sub PrintPutsTheHeaderAndFooterOnThePrintedPage()
        NewDataDir()
        Dim f = ShownMainForm()
        Dim w = PlanProject(f)
        Dim before() As String = PrintedFiles()
        Dim preview As Bitmap = Nothing
        WhenShown(Of jaltavan.PrintControl.PrintDocumentForm)(
            Sub(d)
                preview = RenderPages(d.Controls.OfType(Of PrintPreviewControl)().Single().Document)(0)
                d.Controls.OfType(Of ToolStrip)().Single().Items("tsbPrint").PerformClick()
                d.Close()
            End Sub)
        Tool(w.tsWBS, w.tsPreview)
        f.Dispose()
        Dim file As String = Nothing
        Dim page As PrintedPage = PrintedPages(before, file).Single()
        ' At 100 dots an inch the printed diagram stands where the preview's does.
        Dim png As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Process.Start("pdftoppm", "-r 100 -png -singlefile """ & file & """ " & png).WaitForExit()
        Dim inkBox = Function(b As Bitmap)
                         Dim ink = Pixels(b, Color.Black, 100, 1000, 0, 827)
                         Return {ink.Min(Function(p) p.X), ink.Min(Function(p) p.Y), ink.Max(Function(p) p.X), ink.Max(Function(p) p.Y)}
                     End Function
        Dim shown() As Integer = inkBox(preview), printed() As Integer = inkBox(New Bitmap(png & ".png"))
        Assert.All(Enumerable.Range(0, 4), Sub(i) Assert.InRange(printed(i), shown(i) - 5, shown(i) + 5))
        Dim width As Double = page.Width, height As Double = page.Height, words = page.Words
        ' The header is centred at the top; the footer's page number is on the page, at its foot.
        Dim header = words.First(Function(x) x.Text = "Document"), headerEnd = words.First(Function(x) x.Text = "header")
        Assert.InRange((header.X1 + headerEnd.X2) / 2, width / 2 - 30, width / 2 + 30)
        Assert.InRange(header.Y1, 0, height / 10)
        Dim number = words.Last(Function(x) x.Text = "Page")
        Assert.InRange(number.Y1, height * 0.9, height)
        Assert.InRange(words(words.IndexOf(number) + 1).X2, 0, width)
        Assert.Equal("1", words(words.IndexOf(number) + 1).Text)
    End Sub

    ''' <summary>
    ''' Every Add and Delete writes the tree to szTmpFile; the Chart panel builds its Gantt chart
    ''' from the tree as the WBS panel shows it, also after an Add Child; another project starts
    ''' without it.
    ''' </summary>
    <Fact>
    Public Sub TheTempFileHoldsTheTreeForTheChartOfThisProjectOnly()
        NewDataDir()
        Dim f = NewMainForm()
        Dim w = PlanProject(f)
        Pick(w, Shape(w, "Task - {2}"))
        w.mnuDelete.PerformClick()
        Dim doc As New XmlDocument
        doc.Load(w.szTmpFile)
        Dim saved = doc.SelectNodes("/NetronLightGraph/Node").Cast(Of XmlNode).Select(
            Function(n) n.SelectSingleNode("Data[@key='Text']").InnerText & "=" & n.SelectSingleNode("Data[@key='Note']").InnerText)
        Assert.Equal(w.wbscontrol.Shapes.Select(Function(s) s.Text & "=" & s.Note), saved)
        Assert.Equal("Project - P1,Task - {1},Design{1.1},Build{1.2}", Texts(w))
        AddChild(w, "Project - P1")

        Dim chart = f.UctlProjectChart1
        Dim generate = Sub()
                           CallPrivate(f, "SelectedKnowledgeArea", "Chart", 0)
                           Tool(chart.tsChart, chart.tsGenerate)
                       End Sub
        generate()
        Assert.Equal({"Task 1", "Design", "Build", "Task 2"}, chart.Project1.Project.Tasks.Select(Function(t) t.Name))
        CreateProject(f, "P2", #1/1/2024#, #6/30/2024#)
        generate()
        Assert.Empty(chart.Project1.Project.Tasks)
    End Sub

    ''' <summary>
    ''' Twelve tasks on one level keep the order of their numbers, 2 before 10, in the PERT
    ''' dialog's Gantt and in the chart generated from the WBS.
    ''' </summary>
    <Fact>
    Public Sub TwelveTasksAreChartedInTheOrderOfTheirNumbers()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
        Dim w = Wbs(f)
        For i = 1 To 12
            AddChild(w, "Project - P1")
        Next
        Dim pertOrder As String = Nothing
        Pert(w, Sub(d)
                    WhenShown(Of frmPERTChart)(Sub(c)
                                                   pertOrder = String.Join(",", c.pvWA.Project.Tasks.Select(Function(t) t.Name))
                                                   c.Close()
                                               End Sub)
                    Tool(d.tsPERT, d.tsGanttChart)
                End Sub)
        Dim chart = f.UctlProjectChart1
        CallPrivate(f, "SelectedKnowledgeArea", "Chart", 0)
        Tool(chart.tsChart, chart.tsGenerate)
        Dim order As String = String.Join(",", Enumerable.Range(1, 12).Select(Function(i) "Task " & i))
        Assert.Equal(order, pertOrder)
        Assert.Equal(order, String.Join(",", chart.Project1.Project.Tasks.Select(Function(t) t.Name)))
    End Sub

    ''' <summary>
    ''' The weighted duration is (P*wP + E*wE + O*wO) / (wP + wE + wO): first with the usual PERT
    ''' weights 1, 4, 1 (none saved yet), then with the weights saved through frmWeight, which
    ''' work out the existing rows again. Save writes the rows to the summary, and the next PERT
    ''' dialog reads them back.
    ''' </summary>
    <Fact>
    Public Sub WeightedDurationsFollowTheEstimatesAndTheSavedWeights()
        NewDataDir()
        Dim f = NewMainForm()
        Dim w = PlanProject(f)
        Dim setRow = Sub(g As FlexCell.Grid, r As Integer, p As String, e As String, o As String)
                         g.Cell(r, 3).Text = p
                         g.Cell(r, 4).Text = e
                         g.Cell(r, 5).Text = o
                     End Sub
        ' The PERT grid's task rows, their cells joined.
        Dim gridRows = Function(g As FlexCell.Grid) String.Join(";", Enumerable.Range(1, g.Rows - 1).Select(
                           Function(r) String.Join(",", Enumerable.Range(0, 6).Select(Function(c) g.Cell(r, c).Text))))
        Dim rows As String = Nothing
        Pert(w, Sub(d)
                    Dim g = d.gdPERT
                    Assert.Equal({"1.1", "1.2", "2.1"}, {g.Cell(1, 0).Text, g.Cell(2, 0).Text, g.Cell(3, 0).Text})
                    setRow(g, 1, "12", "6", "3")
                    Assert.Equal("6.5", g.Cell(1, 2).Text)
                    WhenShown(Of frmWeight)(Sub(x)
                                                x.numOptimistic.Value = 1
                                                x.numExpected.Value = 2
                                                x.numPessmistic.Value = 1
                                                x.btSave.PerformClick()
                                            End Sub)
                    Tool(d.tsPERT, d.tsPERTWeight)
                    setRow(g, 2, "9", "5", "1")
                    Tool(d.tsPERT, d.tsSave)
                End Sub)
        Pert(w, Sub(d)
                    setRow(d.gdPERT, 3, "8", "4", "4")
                    rows = gridRows(d.gdPERT)
                End Sub)
        Assert.Equal("1.1,Design,6.75,12,6,3;1.2,Build,5,9,5,1;2.1,Test,5,8,4,4", rows)

        Dim summary As New XmlDocument
        summary.Load(Path.Combine(jaltavan.App.gtxt_ProjectPath, "P1_summary.xml"))
        Dim weights = summary.SelectSingleNode("/ProjectRoot/WeightTable")
        Assert.Equal({1D, 2D, 1D}, {"Optimistic", "Expected", "Pessimistic"}.Select(Function(a) CDec(weights.Attributes(a).Value)))
        Dim saved = summary.SelectNodes("/ProjectRoot/PERTTable").Cast(Of XmlElement).Select(
            Function(x) String.Join(",", {"TaskNo", "Duration", "PDuration", "EDuration", "ODuration"}.Select(Function(a) x.GetAttribute(a))))
        Assert.Equal({"1.1,6.75,12,6,3", "1.2,5,9,5,1", "2.1,4,4,4,4"}, saved)

        ' After a task is deleted and one added in the WBS, each task keeps its own saved row.
        Pick(w, Shape(w, "Design{1.1}"))
        w.mnuDelete.PerformClick()
        AddChild(w, "Task - {2}")
        Pert(w, Sub(d) rows = gridRows(d.gdPERT))
        Assert.Equal("1.2,Build,5,9,5,1;2.1,Test,4,4,4,4;2.2,Task 2.2,1,1,1,1", rows)
    End Sub

    ''' <summary>
    ''' The Gantt button of the PERT dialog: one view per estimate, with the WBS tasks in task
    ''' number order, indented by level, each leaf's duration, and a link for each after-task.
    ''' </summary>
    <Fact>
    Public Sub PertGanttShowsTheTasksDurationsAndLinks()
        NewDataDir()
        Dim f = NewMainForm()
        Dim w = PlanProject(f)
        Dim wa As String = Nothing, pessimistic As String = Nothing
        Dim show = Function(v As DlhSoft.ProjectManagement.ControlLibrary.ProjectView) String.Join(";", v.Project.Tasks.Select(
            Function(t) t.Name & "," & t.IndentLevel & "," & t.Duration & "," & String.Join("+", t.Dependencies.Cast(Of DlhSoft.ProjectManagement.Framework.Dependency).Select(Function(x) x.DependentOfTask.Name))))
        Pert(w, Sub(d)
                    d.gdPERT.Cell(3, 3).Text = "7"
                    WhenShown(Of frmPERTChart)(Sub(c)
                                                   wa = show(c.pvWA)
                                                   pessimistic = show(c.pvPessimistic)
                                                   c.Close()
                                               End Sub)
                    Tool(d.tsPERT, d.tsGanttChart)
                End Sub)
        Assert.Equal("Task 1,0,5,;Design,1,2,;Build,1,3,Design;Task 2,0,4.5,;Test,1,4.5,Build", wa)
        Assert.Equal("Task 1,0,5,;Design,1,2,;Build,1,3,Design;Task 2,0,7,;Test,1,7,Build", pessimistic)
    End Sub

    ''' <summary>
    ''' Without the summary file, the PERT dialog (twice on loading), its weights and its Gantt
    ''' (once per view) each say so.
    ''' </summary>
    <Fact>
    Public Sub PertWithoutTheSummaryFileSaysSo()
        NewDataDir()
        Dim f = NewMainForm()
        Dim w = PlanProject(f)
        File.Delete(Path.Combine(jaltavan.App.gtxt_ProjectPath, "P1_summary.xml"))
        Dim texts = Messages(Sub() Pert(w, Sub(d)
                                                WhenShown(Of frmWeight)(Sub(x) x.btSave.PerformClick())
                                                Tool(d.tsPERT, d.tsPERTWeight)
                                                WhenShown(Of frmPERTChart)(Sub(c) c.Close())
                                                Tool(d.tsPERT, d.tsGanttChart)
                                            End Sub))
        Dim missing As String = kpmslib.g_res.GetString("MissingSummaryFile", kpmslib.g_culture1)
        Dim notFound As String = kpmslib.g_res.GetString("SummaryNotFound", kpmslib.g_culture1)
        Assert.Equal({missing, missing, missing, notFound, notFound, notFound, notFound}, texts)
    End Sub

    ''' <summary>
    ''' Online, a server user can be added to the person list; Save uploads the tree under the
    ''' WBS lock and gives the lock back, and Download brings back the server's copy.
    ''' </summary>
    <Fact>
    Public Sub OnlineSaveUploadsTheTreeAndDownloadBringsBackTheServerCopy()
        Using server As New ServerStandIn()
            NewDataDir()
            Dim f = NewMainForm()
            Dim w = f.Uctlprojectwbsm1
            Messages(Sub()
                         Logon(f, server)
                         CreateProject(f, "P2", #1/1/2024#, #3/1/2024#)
                         Pump(Function() Not w.Timer1.Enabled)
                         OpenProject(f, "P2")
                     End Sub)
            Wbs(f)
            WhenShown(Of jaltavan.frmSelectUser)(Sub(d)
                                                     d.lvUser.Items.Cast(Of ListViewItem).Single(Function(x) x.Text = "admin").Selected = True
                                                     d.btOK.PerformClick()
                                                 End Sub)
            CallPrivate(w.btUserList, "OnClick", EventArgs.Empty)
            Assert.Equal({"admin"}, w.lbPerson.Items.Cast(Of String))
            AddChild(w, "Project - P2")
            Edit(w, "Task - {1}", "Plan", 2, "")
            Assert.Contains("Success", Messages(Sub()
                                                    ClickToolbar(f, f.tsSaveAll)
                                                    Pump(Function() Not w.Timer1.Enabled)
                                                End Sub))
            Dim copy As String = Path.Combine(server.DataDir, "projects", "P2", "P2_wbs.xml")
            Assert.Contains("Plan{1}", File.ReadAllText(copy))
            Assert.DoesNotContain("table=""wbs""", File.ReadAllText(Path.Combine(server.DataDir, "data.xml")))

            File.WriteAllText(copy, File.ReadAllText(copy).Replace("Plan{1}", "Ship{1}"))
            Assert.Empty(Messages(Sub() Tool(w.tsWBS, w.tsDownload)))
            Assert.Equal("Project - P2,Ship{1}", Texts(w))
        End Using
    End Sub

End Class
