Imports System.IO
Imports System.Xml
Imports jaltavan.cost
Imports jaltavan.ProjectRisk
Imports Xunit

''' <summary>
''' The risk register (003) with its contingency columns and totals, and the cost
''' workbook (007) with its subtotals, totals, risk contingency and variance; each saved offline
''' and online, retrieved, downloaded and previewed as the main form joins them.
''' </summary>
Public Class RiskCostTests

    Private Shared Function NewProject(ByRef dir As String) As jaltavan.frmMainForm
        NewDataDir()
        Dim f As jaltavan.frmMainForm = NewMainForm()
        dir = CreateProject(f, "P1", New Date(2024, 1, 1), New Date(2024, 6, 30))
        Return f
    End Function

    ''' <summary>Risk R1 (2000, 1000, 400, 300 at 25 %) in row 2 and R2 (100 at 50 %) in row 4.</summary>
    Private Shared Sub EnterRisks(r As uCtlProjectRisk)
        Dim g As FlexCell.Grid = r.gridRisk
        g.Cell(2, 1).Text = "R1"
        g.Cell(2, 7).Text = "2000"
        g.Cell(2, 8).Text = "1000"
        g.Cell(2, 9).Text = "400"
        g.Cell(2, 10).Text = "300"
        g.Cell(2, 11).Text = "25"
        g.Cell(4, 1).Text = "R2"
        g.Cell(4, 9).Text = "100"
        g.Cell(4, 11).Text = "50"
    End Sub

    ''' <summary>Budgets, month costs in each category and an asset.</summary>
    Private Shared Sub EnterCosts(c As uctlprojectcost)
        c.gridAssetCost.Cell(1, 4).Text = "4000"
        Dim g As FlexCell.Grid = c.gridRunningCost
        g.Cell(1, 5).Text = "50000"
        g.Cell(2, 5).Text = "10000"
        g.Cell(9, 2).Text = "3000"
        g.Cell(10, 2).Text = "500"
        g.Cell(16, 3).Text = "200"
        g.Cell(21, 2).Text = "100"
    End Sub

    ' The texts of cells (r1, c1) to (r2, c2), row by row.
    Private Shared Function Texts(g As FlexCell.Grid, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As String()
        Return (From r In Enumerable.Range(r1, r2 - r1 + 1), c In Enumerable.Range(c1, c2 - c1 + 1) Select g.Cell(r, c).Text).ToArray()
    End Function

    ' Add Row on the running-cost grid at the row, naming the item in frmAddCostItem.
    Private Shared Sub AddItem(c As uctlprojectcost, row As Integer, name As String)
        c.gridRunningCost.SelectBlock(row, 2, row, 2)
        WhenShown(Of frmAddCostItem)(Sub(d)
                                         d.txtCostItem.Text = name
                                         d.btSave.PerformClick()
                                     End Sub)
        c.AddRowToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>A panel's toolbar button (its strip's ItemClicked, which Mono's PerformClick skips).</summary>
    Private Shared Sub Toolbar(panel As Control, strip As ToolStrip, item As ToolStripItem)
        CallPrivate(panel, strip.Name & "_ItemClicked", strip, New ToolStripItemClickedEventArgs(item))
    End Sub

    ''' <summary>An online project P1 on the server stand-in, opened through the picker.</summary>
    Private Shared Function OnlineProject(server As ServerStandIn) As jaltavan.frmMainForm
        NewDataDir()
        Dim f As jaltavan.frmMainForm = NewMainForm()
        Logon(f, server)
        Messages(Sub() CreateProject(f, "P1", New Date(2024, 1, 1), New Date(2024, 6, 30)))
        Messages(Sub() OpenProject(f, "P1"))
        Return f
    End Function

    ''' <summary>SaveData online, waiting for the panel's upload timer; returns the messages.</summary>
    Private Shared Function SaveOnline(save As Action, timer As Timer) As List(Of String)
        Return Messages(Sub()
                            save()
                            Pump(Function() Not timer.Enabled)
                        End Sub)
    End Function

    <Fact>
    Public Sub RiskContingencyAndTotalsReachSummaryAndCost()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        EnterRisks(f.UCtlProjectRisk2)
        Dim g As FlexCell.Grid = f.UCtlProjectRisk2.gridRisk
        Assert.Equal({"500", "250", "100", "75", "925"}, Texts(g, 2, 14, 2, 18))
        ' Rows 3 and 5 on are empty; the count and the total read past them.
        Assert.Equal({"0", "0", "50", "0", "50"}, Texts(g, 4, 14, 4, 18))
        CallPrivate(f, "SelectedKnowledgeArea", "Summary", 0)
        Assert.Equal(2, f.UCtlProjectsummary2.nRisk)
        CallPrivate(f, "SelectedKnowledgeArea", "Cost", 0)
        Assert.Equal(975.0, f.Uctlprojectcost2.dRiskTotal)
        Assert.Equal({"975", "975"}, Texts(f.Uctlprojectcost2.gridRunningCost, 5, 2, 6, 2))
    End Sub

    <Fact>
    Public Sub RiskSavedOfflineIsRetrievedAndPreviewed()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        Dim r As uCtlProjectRisk = f.UCtlProjectRisk2
        EnterRisks(r)
        ClickToolbar(f, f.tsSaveAll)
        r.gridRisk.Cell(2, 1).Text = "changed"
        r.gridRisk.Cell(2, 7).Text = "0"
        AnswerFileDialog(Path.Combine(dir, "P1_risk.xml"))
        Toolbar(r, r.tsRisk, r.tsRetrieve)
        Assert.Equal({"R1", "2000"}, Texts(r.gridRisk, 2, 1, 2, 1).Concat(Texts(r.gridRisk, 2, 7, 2, 7)))
        Assert.Equal(975.0, r.GetRiskTotal())
        Dim preview As PrintPreviewDialog = Nothing
        WhenShown(Of PrintPreviewDialog)(Sub(d)
                                             preview = d
                                             d.Close()
                                         End Sub)
        Toolbar(r, r.tsRisk, r.tsPreview)
        Assert.NotNull(preview)
        Assert.True(r.gridRisk.PageSetup.PrintFixedColumn)
    End Sub

    ''' <summary>
    ''' The register's Preview/Print, then the preview's own Print button (under Mono the first
    ''' button of its tool bar), prints every page of the register on the default printer.
    ''' </summary>
    <Fact>
    Public Sub RiskPreviewsPrintButtonPrintsEveryPage()
        NewDataDir()
        Dim f = ShownMainForm()
        CreateProject(f, "P1", New Date(2024, 1, 1), New Date(2024, 6, 30))
        CallPrivate(f, "SelectedKnowledgeArea", "Risk", 0)
        Dim r As uCtlProjectRisk = f.UCtlProjectRisk2
        ' Add Row on every row below the header, five times: 258 rows, two printed A4 pages.
        For i = 1 To 5
            r.gridRisk.SelectBlock(2, 1, r.gridRisk.Rows - 1, 1)
            r.AddRowToolStripMenuItem.PerformClick()
        Next
        EnterRisks(r)
        Dim before() As String = PrintedFiles()
        WhenShown(Of PrintPreviewDialog)(Sub(d)
                                             Dim bar As ToolBar = d.Controls.OfType(Of ToolBar)().Single()
                                             CallPrivate(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(0)))
                                             d.Close()
                                         End Sub)
        Toolbar(r, r.tsRisk, r.tsPreview)
        f.Dispose()
        Dim pages = PrintedPages(before)
        Assert.Equal(2, pages.Count)
        Assert.Contains(pages(0).Words, Function(w) w.Text = "R1")
        ' Page 2 begins as page 1 does, with the header rows, at the same place.
        Dim first = pages(0).Words(0), second = pages(1).Words(0)
        Assert.Equal(first.Text, second.Text)
        Assert.InRange(second.X1, first.X1 - 2, first.X1 + 2)
        Assert.InRange(second.Y1, first.Y1 - 2, first.Y1 + 2)
    End Sub

    <Fact>
    Public Sub RiskSavesOnlineUnderItsLockAndDownloads()
        Using server As New ServerStandIn()
            Dim f As jaltavan.frmMainForm = OnlineProject(server)
            CallPrivate(f, "SelectedKnowledgeArea", "Risk", 0)
            Dim r As uCtlProjectRisk = f.UCtlProjectRisk2
            EnterRisks(r)
            Assert.Equal({"Success"}, SaveOnline(AddressOf r.SaveData, r.Timer1))
            Dim onServer As String = Path.Combine(server.DataDir, "projects", "P1", "P1_risk.xml")
            Assert.Contains(">R1<", File.ReadAllText(onServer))
            ' Another user holds the "risk" lock: the save is refused and the server copy stays.
            Dim user As String = kpmslib.gtxt_userid, msg As String = ""
            kpmslib.gtxt_userid = "other"
            Assert.True(kpmslib.LockRecord("risk", "1", server.Url, "P1", msg))
            kpmslib.gtxt_userid = user
            r.gridRisk.Cell(2, 1).Text = "R9"
            Assert.Equal({"The risk register is locked by another user. Please try again later."}, Messages(AddressOf r.SaveData))
            Assert.DoesNotContain("R9", File.ReadAllText(onServer))
            Toolbar(r, r.tsRisk, r.tsDownload)
            Assert.Equal("R1", r.gridRisk.Cell(2, 1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CostTotalsAndVarianceFollowItemsBudgetsAndRisk()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        EnterRisks(f.UCtlProjectRisk2)
        CallPrivate(f, "SelectedKnowledgeArea", "Cost", 0)
        Dim c As uctlprojectcost = f.Uctlprojectcost2
        EnterCosts(c)
        Dim g As FlexCell.Grid = c.gridRunningCost
        ' Resources, overhead, project specific, assets, risk contingency, total.
        Assert.Equal({"3500", "200", "100", "4000", "975", "8775"}, Texts(g, 1, 2, 6, 2))
        ' The subtotal rows of months 1 and 2.
        Assert.Equal({"3500", "0", "0", "200", "100", "0"}, Texts(g, 14, 2, 14, 3).Concat(Texts(g, 19, 2, 19, 3)).Concat(Texts(g, 26, 2, 26, 3)))
        ' Monthly variance against the monthly budget 10000: spent 3600 and 200.
        Assert.Equal({"6400", "64", "9800", "98"}, Texts(c.gridCost, 1, 2, 2, 3))
        ' Project variance: 50000 - 8775, as a percentage of the budget 50000.
        Assert.Equal("41225", c.txtProjectVariance.Text)
        Assert.Equal("82.45%", c.txtProjectBudgetPercentage.Text)
        ' A new budget, asset cost or risk total moves them too.
        Dim variance = Function() {c.txtProjectVariance.Text, c.txtProjectBudgetPercentage.Text}
        g.Cell(1, 5).Text = "70000"
        Assert.Equal({"61225", "87.46%"}, variance())
        c.gridAssetCost.Cell(1, 4).Text = "5000"
        Assert.Equal({"60225", "86.04%"}, variance())
        f.UCtlProjectRisk2.gridRisk.Cell(4, 9).Text = "300"
        CallPrivate(f, "SelectedKnowledgeArea", "Cost", 0)
        Assert.Equal({"60125", "85.89%"}, variance())
    End Sub

    <Fact>
    Public Sub CostItemsAndMonthsAreAddedAndDeleted()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        Dim c As uctlprojectcost = f.Uctlprojectcost2
        Dim g As FlexCell.Grid = c.gridRunningCost
        g.Cell(9, 2).Text = "3000"
        AddItem(c, 10, "Bonus")
        g.Cell(10, 2).Text = "7"
        Assert.Equal({"Bonus", "Benefits"}, Texts(g, 10, 1, 11, 1))
        Assert.Equal({"3007", "3007"}, Texts(g, 15, 2, 15, 2).Concat(Texts(g, 1, 2, 1, 2)))
        ' The dialog's close box adds no row.
        WhenShown(Of frmAddCostItem)(Sub(d) d.Close())
        c.AddRowToolStripMenuItem.PerformClick()
        Assert.Equal({"Bonus", "Benefits"}, Texts(g, 10, 1, 11, 1))
        c.DeleteRowToolStripMenuItem.PerformClick()
        Assert.Equal({"Benefits", "3000"}, Texts(g, 10, 1, 10, 1).Concat(Texts(g, 1, 2, 1, 2)))
        ' A selection from an item row across the Subtotal row deletes nothing.
        g.SelectBlock(13, 2, 16, 2)
        c.DeleteRowToolStripMenuItem.PerformClick()
        Assert.Equal({"Outsoucing Contract", "Subtotal", "Overhead Costs"}, Texts(g, 13, 1, 14, 1).Concat(Texts(g, 16, 0, 16, 0)))
        ' A month is added only on the spare last column.
        Assert.Equal({"Please select the last column before adding a month."}, Messages(Sub() c.AddColumnToolStripMenuItem.PerformClick()))
        g.SelectBlock(9, g.Cols - 1, 9, g.Cols - 1)
        c.AddColumnToolStripMenuItem.PerformClick()
        Assert.Equal({"6/2024", "7/2024", ""}, Texts(g, 8, 7, 8, 9))
        Assert.Equal({"7/2024", ""}, Texts(c.gridCost, 7, 1, 8, 1))
    End Sub

    <Fact>
    Public Sub CostSavedOfflineWritesCostTableAndOpensWithRiskTotal()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        EnterRisks(f.UCtlProjectRisk2)
        EnterCosts(f.Uctlprojectcost2)
        ClickToolbar(f, f.tsSaveAll)
        Dim summary As New XmlDocument
        summary.Load(Path.Combine(dir, "P1_summary.xml"))
        Dim costTable As XmlElement = summary.SelectSingleNode("/ProjectRoot/CostTable")
        Assert.Equal({"7800", "3800", "10000", "50000"}, {"TotalProjectCost", "ActualCost", "MonthlyBudget", "BudgetAtCompletion"}.Select(Function(a) costTable.GetAttribute(a)))
        Dim copy As String = Directory.CreateDirectory(Path.Combine(dir, "copy")).FullName
        For Each ext As String In {"_cost.xml", "_cost2.xml", "_cost3.xml"}
            File.Copy(Path.Combine(dir, "P1" & ext), Path.Combine(copy, "P1" & ext))
        Next
        ' Opened again, the grids come from the files and the risk contingency from P1_risk.xml.
        Dim f2 As jaltavan.frmMainForm = NewMainForm()
        OpenProject(f2, "P1")
        Dim c As uctlprojectcost = f2.Uctlprojectcost2
        Assert.Equal({"3500", "200", "100", "4000", "975", "8775"}, Texts(c.gridRunningCost, 1, 2, 6, 2))
        Assert.Equal({"6400", "64"}, Texts(c.gridCost, 1, 2, 1, 3))
        ' Retrieve of the copy saved in another folder loads all three grids from beside it.
        c.gridRunningCost.Cell(9, 2).Text = "1"
        c.SaveData()
        AnswerFileDialog(Path.Combine(copy, "P1_cost.xml"))
        Toolbar(c, c.tsCost, c.tsRetrieve)
        Assert.Equal({"3000", "3500"}, Texts(c.gridRunningCost, 9, 2, 9, 2).Concat(Texts(c.gridRunningCost, 1, 2, 1, 2)))
    End Sub

    <Fact>
    Public Sub CostRetrievedFindsTheSubtotalsOfTheLoadedRowsAndPreviews()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        Dim c As uctlprojectcost = f.Uctlprojectcost2
        Dim g As FlexCell.Grid = c.gridRunningCost
        EnterCosts(c)
        c.SaveData()
        ' An item added since the save moves the subtotal rows; Retrieve drops it again.
        AddItem(c, 10, "Bonus")
        AnswerFileDialog(Path.Combine(dir, "P1_cost.xml"))
        Toolbar(c, c.tsCost, c.tsRetrieve)
        g.Cell(9, 2).Text = "3001"
        Assert.Equal({"Benefits", "3501", "200", "100"}, Texts(g, 10, 1, 10, 1).Concat(Texts(g, 1, 2, 3, 2)))
        Dim preview As PrintPreviewDialog = Nothing
        WhenShown(Of PrintPreviewDialog)(Sub(d)
                                             preview = d
                                             d.Close()
                                         End Sub)
        c.JaltavanTabControl1.SelectedIndex = 1
        Toolbar(c, c.tsCost, c.tsPreview)
        Assert.NotNull(preview)
        Assert.True(g.PageSetup.PrintFixedColumn)
    End Sub

    <Fact>
    Public Sub CostSavesOnlineAndDownloads()
        Using server As New ServerStandIn()
            Dim f As jaltavan.frmMainForm = OnlineProject(server)
            CallPrivate(f, "SelectedKnowledgeArea", "Cost", 0)
            Dim c As uctlprojectcost = f.Uctlprojectcost2
            EnterCosts(c)
            Assert.Equal({"Success"}, SaveOnline(AddressOf c.SaveData, c.Timer1))
            For Each ext As String In {"_cost.xml", "_cost2.xml", "_cost3.xml"}
                Assert.True(File.Exists(Path.Combine(server.DataDir, "projects", "P1", "P1" & ext)), ext)
            Next
            ' Download drops what changed since, an added item too, and finds the subtotal rows.
            c.gridAssetCost.Cell(1, 4).Text = "1"
            AddItem(c, 10, "Bonus")
            Toolbar(c, c.tsCost, c.tsDownload)
            Assert.Equal({"3500", "200", "100", "4000"}, Texts(c.gridRunningCost, 1, 2, 4, 2))
        End Using
    End Sub

    <Fact>
    Public Sub NewProjectAfterAnotherGetsAFreshCostLayout()
        Dim dir As String = Nothing
        Dim f As jaltavan.frmMainForm = NewProject(dir)
        Dim g As FlexCell.Grid = f.Uctlprojectcost2.gridRunningCost
        AddItem(f.Uctlprojectcost2, 10, "Bonus")
        CreateProject(f, "P2", New Date(2024, 1, 1), New Date(2024, 12, 31))
        ' Office Supplies and Premises in the new layout both count, and month 7 takes costs.
        g.Cell(16, 2).Text = "5"
        g.Cell(17, 2).Text = "7"
        Assert.Equal("12", g.Cell(2, 2).Text)
        Assert.False(g.Row(16).Locked Or g.Column(8).Locked)
    End Sub
End Class
