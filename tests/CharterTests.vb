Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports Xunit

''' <summary>
''' Part 015, the project charter: the panel the main form shows first, loads at init and saves
''' with Save All, offline and online through the server stand-in.
''' </summary>
Public Class CharterTests

    Private Shared Function Res(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    ''' <summary>
    ''' Fills the text fields as the user types them. Mono reads the picker's Text, which the panel
    ''' saves, from its window; that exists once the panel is on screen, here where the main form
    ''' is not shown the test makes it.
    ''' </summary>
    Private Shared Sub Fill(c As ProjectCharter.uctlprojectcharter, title As String, approvedBy As String)
        c.dtApproveddate.Handle.ToString()
        c.txtProjectTitle.Text = title
        c.txtProjectManager.Text = "Mia Chan"
        c.txtObjectives.Text = "Cross the river"
        c.txtBusinessCases.Text = "Shorter trips"
        c.txtMethodology.Text = "Stage gates"
        c.txtStandard.Text = "EN 1990"
        c.txtApprovedBy.Text = approvedBy
        c.dtApproveddate.Value = #3/4/2024#
        c.txtProjectOwner.Text = "City council"
    End Sub

    ''' <summary>A click on a button of the panel's tool strip, which the panel's handler takes.</summary>
    Private Shared Sub ClickCharter(c As ProjectCharter.uctlprojectcharter, item As ToolStripItem)
        CallPrivate(c, "tsCharter_ItemClicked_1", c.tsCharter, New ToolStripItemClickedEventArgs(item))
    End Sub

    ''' <summary>Answers frmAddColumnName (part 001) with a name and a type button.</summary>
    Private Shared Sub AddColumn(c As ProjectCharter.uctlprojectcharter, name As String, pick As Func(Of jaltavan.control.frmAddColumnName, RadioButton))
        WhenShown(Of jaltavan.control.frmAddColumnName)(Sub(d)
                                                             d.txtColumnName.Text = name
                                                             pick(d).Checked = True
                                                             d.numDec.Value = 2
                                                             If name = "" Then d.btCancel.PerformClick() Else d.btSave.PerformClick()
                                                         End Sub)
        c.AddColumnToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub SaveThenOpenShowsTheSameCharter()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PC1", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectcharter2
        Fill(c, "Bridge", "Ann")
        Dim g = c.gridCharter
        g.Cell(1, 2).Text = "Deck"
        ' A row goes in above the selected one; a numeric column before Remarks.
        g.SelectBlock(1, 2, 1, 2)
        c.AddRowToolStripMenuItem.PerformClick()
        g.Cell(1, 2).Text = "Piers"
        g.SelectBlock(1, 5, 1, 5)
        AddColumn(c, "Cost", Function(d) d.rbNum)
        g.Cell(2, 5).Text = "1200.50"
        ClickToolbar(f, f.tsSaveAll)

        f = NewMainForm()
        OpenProject(f, "PC1")
        c = f.Uctlprojectcharter2
        g = c.gridCharter
        Assert.Equal({"Bridge", "Mia Chan", "Cross the river", "Shorter trips", "Stage gates", "EN 1990", "Ann", "City council"},
                     {c.txtProjectTitle.Text, c.txtProjectManager.Text, c.txtObjectives.Text, c.txtBusinessCases.Text,
                      c.txtMethodology.Text, c.txtStandard.Text, c.txtApprovedBy.Text, c.txtProjectOwner.Text})
        Assert.Equal(#3/4/2024#, c.dtApproveddate.Value.Date)
        Assert.Equal({"Piers", "Deck", "Cost", "1200.50", "Remarks"}, {g.Cell(1, 2).Text, g.Cell(2, 2).Text, g.Cell(0, 5).Text, g.Cell(2, 5).Text, g.Cell(0, 6).Text})
        Assert.Equal(FlexCell.CellTypeEnum.Number, g.Column(5).CellType)
        Assert.Equal(2, g.Column(5).DecimalLength)
        Assert.Equal(FlexCell.CellTypeEnum.Date, g.Column(4).CellType)
    End Sub

    <Fact>
    Public Sub GridKeepsItemNoAndDropsAColumnLeftWithoutAName()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PC2", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectcharter2
        Dim g = c.gridCharter
        g.SelectBlock(1, 1, 1, 1)
        c.DeleteColumnToolStripMenuItem.PerformClick()
        Assert.Equal("Item No.", g.Cell(0, 1).Text)
        AddColumn(c, "", Function(d) d.rbText)
        Assert.Equal({6, "Item No."}, {g.Cols, g.Cell(0, 1).Text})
        AddColumn(c, "Due", Function(d) d.rbDate)
        Assert.Equal({7, "Due", FlexCell.CellTypeEnum.Date}, {g.Cols, g.Cell(0, 1).Text, g.Column(1).CellType})
        c.DeleteColumnToolStripMenuItem.PerformClick()
        g.Cell(2, 2).Text = "Deck"
        g.SelectBlock(1, 2, 1, 2)
        c.DeleteRowToolStripMenuItem.PerformClick()
        Assert.Equal({6, "Item No.", "Deck"}, {g.Cols, g.Cell(0, 1).Text, g.Cell(1, 2).Text})
    End Sub

    <Fact>
    Public Sub RetrieveTakesTheGridAndTheFieldsFromTheChosenFile()
        Dim data = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PC3", #1/8/2024#, #6/28/2024#)
        f.Uctlprojectcharter2.gridCharter.Cell(1, 2).Text = "Tunnel"
        Fill(f.Uctlprojectcharter2, "Bore", "")
        ClickToolbar(f, f.tsSaveAll)
        CreateProject(f, "PC4", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectcharter2
        Fill(c, "Ferry", "")
        ClickToolbar(f, f.tsSaveAll)
        c.txtProjectTitle.Text = "unsaved"
        AnswerFileDialog(Path.Combine(data, "local", "PC3", "PC3_charter.xml"))
        ClickCharter(c, c.tsRetrieve)
        Assert.Equal("Tunnel", c.gridCharter.Cell(1, 2).Text)
        Assert.Equal("Bore", c.txtProjectTitle.Text)
    End Sub

    <Fact>
    Public Sub SummaryShowsWhoApprovedTheCharterAndWhen()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PC5", #1/8/2024#, #6/28/2024#)
        Dim approval = Function()
                           CallPrivate(f, "SelectedKnowledgeArea", "Summary", 0)
                           Return f.UCtlProjectsummary2.lvProjectStatus.Items(0).SubItems(1).Text
                       End Function
        Assert.Equal("Not approved yet", approval())
        Fill(f.Uctlprojectcharter2, "Bridge", "Ann")
        Assert.Equal("Approved by Ann at " & CStr(#3/4/2024#.ToUniversalTime()), approval())
    End Sub

    ''' <summary>
    ''' Runs a preview and returns the text shown on each page of the PDF it wrote (the one with
    ''' the most pages, where a part first writes a PDF to merge), read from its content streams
    ''' where PDFsharp writes each run of text as a literal string shown by Tj.
    ''' </summary>
    Friend Shared Function PdfTextsWrittenBy(preview As Action) As String()
        Dim before = Directory.GetFiles(Path.GetTempPath(), "*.pdf")
        preview()
        Dim written = Directory.GetFiles(Path.GetTempPath(), "*.pdf").Except(before).Select(Function(p) PdfReader.Open(p, PdfDocumentOpenMode.Import)).ToList()
        Dim doc = written.OrderBy(Function(d) d.PageCount).Last()
        written.ForEach(Sub(d) File.Delete(d.FullPath))
        Return doc.Pages.Cast(Of PdfPage).Select(
            Function(page) String.Join(" ", page.Contents.Elements.SelectMany(
                Function(e) Regex.Matches(Encoding.GetEncoding(1252).GetString(CType(CType(e, PdfReference).Value, PdfDictionary).Stream.UnfilteredValue), "\((.*?)\) Tj").Cast(Of Match).Select(Function(m) m.Groups(1).Value)))).ToArray()
    End Function

    <Fact>
    Public Sub PreviewWritesTheCharterAndItsDeliverablesAsPdf()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "PC6", #1/8/2024#, #6/28/2024#)
        Dim c = f.Uctlprojectcharter2
        Fill(c, "Bridge", "Ann")
        c.gridCharter.Cell(1, 3).Text = "Load test report"
        Dim pages = PdfTextsWrittenBy(Sub() ClickCharter(c, c.tsPreview))
        ' Title, manager, objectives and owner; methodology, standard, cases and approval; the grid.
        Assert.Equal(3, pages.Length)
        Assert.Contains("Project Title: Bridge Project Manager: Mia Chan Project Objectives: Cross the river Project Owner: City council", pages(0))
        Assert.Contains("Stage gates", pages(1))
        Assert.Contains("Approved By: Ann Date of approval: " & c.dtApproveddate.Text & " Project Owner: City council", pages(1))
        Assert.Contains("Load test report", pages(2))
    End Sub

    ''' <summary>
    ''' Runs body and the message loop until every upload that Save All started has ended; returns
    ''' the texts of the message boxes shown.
    ''' </summary>
    Friend Shared Function Saving(f As jaltavan.frmMainForm, body As Action) As List(Of String)
        Dim panels As Control() = {f.Ctlprojectcp1, f.UctlProjectChart1, f.Uctlprojectcharter2, f.Uctlprojectcontrol2, f.Uctlprojectcost2,
                                   f.Uctlprojectlesson2, f.Uctlprojectrc2, f.UCtlProjectRisk2, f.Uctlprojectsow2, f.Uctlprojectwbsm1}
        Return Messages(Sub()
                            body()
                            Pump(Function() panels.All(Function(p) Not CType(p.GetType().GetProperty("Timer1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p), Timer).Enabled))
                        End Sub)
    End Function

    ''' <summary>Logon, then Project > Create Project online (which saves every panel).</summary>
    Friend Shared Function OnlineProject(server As ServerStandIn, id As String, Optional user As String = "admin") As jaltavan.frmMainForm
        NewDataDir()
        Dim f = NewMainForm()
        Saving(f, Sub()
                      Logon(f, server, user)
                      CreateProject(f, id, #1/8/2024#, #6/28/2024#)
                  End Sub)
        Return f
    End Function

    ''' <summary>The lock of a record kind taken (or released) by a user, as the server answers it.</summary>
    Friend Shared Function LockAs(server As ServerStandIn, id As String, table As String, user As String, Optional lock As String = "1") As String
        Try
            Return New WebClient().DownloadString(String.Format("{0}LockRecord?pid={1}&table={2}&login={3}&lock={4}", server.Url, id, table, user, lock))
        Catch ex As WebException
            Return New StreamReader(ex.Response.GetResponseStream()).ReadToEnd()
        End Try
    End Function

    <Fact>
    Public Sub OnlineSaveUploadsAndReleasesTheCharterAndDownloadBringsItBack()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "PO1")
            Dim c = f.Uctlprojectcharter2
            Fill(c, "Bridge", "Ann")
            c.gridCharter.Cell(1, 2).Text = "Deck"
            Assert.Contains("Success", Saving(f, Sub() ClickToolbar(f, f.tsSaveAll)))
            Dim onServer = Path.Combine(server.DataDir, "projects", "PO1", "PO1_charter")
            Assert.Contains("ProjectTitle=""Bridge""", File.ReadAllText(onServer & "2.xml"))
            Assert.Contains(">Deck<", File.ReadAllText(onServer & ".xml"))
            ' Released: another user may take the charter now.
            Assert.Equal("OK", LockAs(server, "PO1", "charter", "bob", "1"))
            LockAs(server, "PO1", "charter", "bob", "0")

            ' Another machine: the project opens blank, Download fetches the server's charter.
            NewDataDir()
            OpenProject(f, "PO1")
            Assert.Equal("", c.txtProjectTitle.Text)
            Assert.Empty(Messages(Sub() ClickCharter(c, c.tsDownload)))
            Assert.Equal({"Bridge", "Ann", "Deck"}, {c.txtProjectTitle.Text, c.txtApprovedBy.Text, c.gridCharter.Cell(1, 2).Text})
            Assert.Equal(#3/4/2024#, c.dtApproveddate.Value.Date)
        End Using
    End Sub

    <Fact>
    Public Sub OnlineSaveIsRefusedWhileAnotherUserHoldsTheCharter()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "PO2")
            Dim c = f.Uctlprojectcharter2
            Assert.Equal("OK", LockAs(server, "PO2", "charter", "bob"))
            Fill(c, "Bridge", "Ann")
            Dim msgs = Saving(f, Sub() ClickToolbar(f, f.tsSaveAll))
            Assert.Contains(Res("CharterRecordLock"), msgs)
            Assert.DoesNotContain("Bridge", File.ReadAllText(Path.Combine(server.DataDir, "projects", "PO2", "PO2_charter2.xml")))
        End Using
    End Sub

    <Fact>
    Public Sub FirstOnlineSaveNeedsTheRightToCreateTheCharter()
        ' Every right but the charter's fourth (ACL row 2, column 4).
        Dim acl = New String("1"c, 7) & "0" & New String("1"c, 52)
        Using server As New ServerStandIn("--user bob --password pw --role Writer --acl " & acl)
            NewDataDir()
            Dim f = NewMainForm()
            Dim msgs = Saving(f, Sub()
                                 Logon(f, server, "bob")
                                 CreateProject(f, "PO3", #1/8/2024#, #6/28/2024#)
                             End Sub)
            Assert.Contains(Res("NoRightSaveCharter"), msgs)
            Assert.False(File.Exists(Path.Combine(server.DataDir, "projects", "PO3", "PO3_charter.xml")))
            ' Nothing to download: the server's refusal alone, and no local file is loaded.
            Dim c = f.Uctlprojectcharter2
            Assert.Equal({"PO3_charter.xml is not on the server"}, Messages(Sub() ClickCharter(c, c.tsDownload)))
        End Using
    End Sub

End Class
