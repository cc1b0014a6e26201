Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Xunit

' The change control (001) and scope of work (002) registers, as the main form hosts
' them: their grids, grid menus and toolbars, offline and online through the server stand-in.
Public Class ChangeControlSowTests

    ' What the tests use of one register panel; both panels follow one pattern.
    Private Class Register
        Public Panel As UserControl
        Public Grid As FlexCell.Grid
        Public Strip As ToolStrip
        Public Handler As String
        Public Timer As Timer
        Public Menu As ContextMenuStrip
        Public Kind As String
        ' The name its messages carry: ControlRecordLock, NoRightSaveSOW ...
        Public Msg As String
        Public Save As Action

        ' A toolbar button: Mono's PerformClick doesn't raise the strip's ItemClicked.
        Public Sub Click(index As Integer)
            CallPrivate(Panel, Handler, Strip, New ToolStripItemClickedEventArgs(Strip.Items(index)))
        End Sub

        ' Selects cells as a drag over them does, then picks from the grid's menu: 0 add row,
        ' 1 delete row, 2 add column, 3 delete column.
        Public Sub MenuItem(index As Integer, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            CallPrivate(Grid, "SelectBlock", r1, c1, r2, c2)
            Menu.Items(index).PerformClick()
        End Sub

        Public Function FileName(id As String) As String
            Return id & "_" & Kind & ".xml"
        End Function
    End Class

    Private Shared Function Registers(f As jaltavan.frmMainForm) As Register()
        Dim c = f.Uctlprojectcontrol2, s = f.Uctlprojectsow2
        Return {
            New Register With {.Panel = c, .Grid = c.gridControl, .Strip = c.tsControl, .Handler = "tsControl_ItemClicked",
                               .Timer = c.Timer1, .Menu = c.ContextMenuStrip1, .Kind = "ctl", .Msg = "Control", .Save = Sub() c.SaveData()},
            New Register With {.Panel = s, .Grid = s.gridSOW, .Strip = s.tsSOW, .Handler = "tsSOW_ItemClicked",
                               .Timer = s.Timer1, .Menu = s.ContextMenuStrip1, .Kind = "sow", .Msg = "SOW", .Save = Sub() s.SaveData()}}
    End Function

    Private Shared Function NewProject(f As jaltavan.frmMainForm) As String
        Dim dir As String = Nothing
        Messages(Sub() dir = CreateProject(f, "P1", #1/1/2024#, #6/30/2024#))
        Return dir
    End Function

    ' Online: logs on, creates P1 on the server and opens it through the picker (which fetches
    ' the access rights); the two areas are shown once so that their panels get the rights.
    Private Shared Function OnlineProject(f As jaltavan.frmMainForm, server As ServerStandIn) As String
        Logon(f, server)
        Dim dir As String = NewProject(f)
        Messages(Sub() OpenProject(f, "P1"))
        CallPrivate(f, "SelectedKnowledgeArea", "Change Control", 0)
        CallPrivate(f, "SelectedKnowledgeArea", "Scope of Work", 0)
        Return dir
    End Function

    ' SaveData online, until the upload has ended; returns the messages shown.
    Private Shared Function SaveOnline(r As Register) As List(Of String)
        Return Messages(Sub()
                            r.Save()
                            Pump(Function() Not r.Timer.Enabled)
                        End Sub)
    End Function

    Private Shared Function Text(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    <Fact>
    Public Sub SaveProjectWritesBothRegistersAndOpenProjectLoadsThem()
        NewDataDir()
        Dim f = NewMainForm()
        Dim dir = NewProject(f)
        ' A new project lays out each register.
        Assert.Equal("Status", f.Uctlprojectcontrol2.gridControl.Cell(0, 11).Text)
        Assert.Equal("Remarks", f.Uctlprojectsow2.gridSOW.Cell(0, 8).Text)
        For Each r In Registers(f)
            r.Grid.Cell(2, 1).Text = "R-" & r.Kind
        Next
        Messages(Sub() ClickToolbar(f, f.tsSaveAll))

        Dim g = NewMainForm()
        Messages(Sub() OpenProject(g, "P1"))
        For Each r In Registers(g)
            Assert.True(File.Exists(Path.Combine(dir, r.FileName("P1"))))
            Assert.Equal("R-" & r.Kind, r.Grid.Cell(2, 1).Text)
        Next
        Assert.Equal(12, g.Uctlprojectcontrol2.gridControl.Cols)
        Assert.Equal(9, g.Uctlprojectsow2.gridSOW.Cols)
    End Sub

    <Fact>
    Public Sub GridMenuAddsAndDeletesRowsAndNamedColumns()
        NewDataDir()
        Dim f = NewMainForm()
        NewProject(f)
        For Each r In Registers(f)
            Dim g = r.Grid, cols = g.Cols, third = g.Cell(0, 3).Text
            g.Cell(1, 1).Text = "A"
            g.Cell(2, 1).Text = "B"
            r.MenuItem(0, 2, 1, 2, 1)
            Assert.Equal({"A", "", "B"}, {g.Cell(1, 1).Text, g.Cell(2, 1).Text, g.Cell(3, 1).Text})
            r.MenuItem(1, 1, 1, 2, 1)
            Assert.Equal("B", g.Cell(1, 1).Text)

            ' A named column of the chosen type goes in before the selected one; a cancelled one goes again.
            WhenShown(Of jaltavan.control.frmAddColumnName)(Sub(d)
                                                                 d.txtColumnName.Text = "Cost"
                                                                 d.rbDate.Checked = True
                                                                 d.btSave.PerformClick()
                                                             End Sub)
            r.MenuItem(2, 1, 3, 1, 3)
            Assert.Equal({"Cost", third}, {g.Cell(0, 3).Text, g.Cell(0, 4).Text})
            Assert.Equal(FlexCell.CellTypeEnum.Date, g.Column(3).CellType)
            WhenShown(Of jaltavan.control.frmAddColumnName)(Sub(d) d.btCancel.PerformClick())
            r.MenuItem(2, 1, 3, 1, 3)
            Assert.Equal({"Cost", third}, {g.Cell(0, 3).Text, g.Cell(0, 4).Text})

            r.MenuItem(3, 1, 3, 1, 3)
            Assert.Equal(cols, g.Cols)
            Assert.Equal(third, g.Cell(0, 3).Text)
            ' The number column stays.
            r.MenuItem(3, 1, 1, 1, 2)
            Assert.Equal(cols, g.Cols)
        Next
        ' So does the Status column the summary counts by.
        Registers(f)(0).MenuItem(3, 1, 11, 1, 11)
        Assert.Equal("Status", f.Uctlprojectcontrol2.gridControl.Cell(0, 11).Text)
    End Sub

    <Fact>
    Public Sub RetrieveLoadsTheFileChosenInTheDialog()
        NewDataDir()
        Dim f = NewMainForm()
        Dim dir = NewProject(f)
        For Each r In Registers(f)
            r.Grid.Cell(1, 1).Text = "saved"
            Messages(r.Save)
            r.Grid.Cell(1, 1).Text = "edited"
            AnswerFileDialog(Path.Combine(dir, r.FileName("P1")))
            r.Click(1)
            Assert.Equal("saved", r.Grid.Cell(1, 1).Text)
        Next
    End Sub

    <Fact>
    Public Sub PreviewShowsTheRegisterPages()
        NewDataDir()
        Dim f = NewMainForm()
        NewProject(f)
        For Each r In Registers(f)
            Assert.Equal(1, PreviewPages(Sub() r.Click(0)))
        Next
    End Sub

    <Fact>
    Public Sub SummaryCountsChangeRequestsByStatusAndNumberedScopeItems()
        NewDataDir()
        Dim f = NewMainForm()
        NewProject(f)
        Dim ctl = f.Uctlprojectcontrol2.gridControl
        Dim statuses = {"Open", "Close", "Pending", "Resolved", "Open", "Rejected", ""}
        ctl.Rows = 10
        For i = 0 To statuses.Length - 1
            ctl.Cell(i + 1, 1).Text = "CR" & i
            ctl.Cell(i + 1, 11).Text = statuses(i)
        Next
        ' A row without a request number isn't counted.
        ctl.Cell(8, 11).Text = "Open"
        Dim sow = f.Uctlprojectsow2.gridSOW
        sow.Cell(1, 1).Text = "1"
        sow.Cell(2, 1).Text = "2"
        sow.Cell(3, 5).Text = "no number"
        sow.Cell(4, 1).Text = "3"
        CallPrivate(f, "SelectedKnowledgeArea", "Summary", 0)
        Dim s = f.UCtlProjectsummary2
        Assert.Equal({2, 1, 1, 1, 1}, {s.nControlOpen, s.nControlClose, s.nControlPending, s.nControlResolve, s.nControlOther})
        Assert.Equal(3, s.nSOW)
    End Sub

    <Fact>
    Public Sub OnlineSaveUploadsTheRegisterAndReleasesTheLock()
        NewDataDir()
        Dim f = NewMainForm()
        Using server As New ServerStandIn()
            Dim dir = OnlineProject(f, server)
            For Each r In Registers(f)
                Dim onServer = Path.Combine(server.DataDir, "projects", "P1", r.FileName("P1"))
                ' A register not yet on disk: the save right lets it be created.
                File.Delete(Path.Combine(dir, r.FileName("P1")))
                r.Grid.Cell(1, 1).Text = "first"
                Assert.Equal({"Success"}, SaveOnline(r))
                Assert.Contains("first", File.ReadAllText(onServer))
                ' Then under the lock, which is released once the upload has ended.
                r.Grid.Cell(1, 1).Text = "second"
                Assert.Equal({"Success"}, SaveOnline(r))
                Assert.Equal(File.ReadAllText(Path.Combine(dir, r.FileName("P1"))), File.ReadAllText(onServer))
                Assert.DoesNotContain("table=""" & r.Kind & """", File.ReadAllText(Path.Combine(server.DataDir, "data.xml")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OnlineSaveStopsWhileAnotherUserHoldsTheLock()
        NewDataDir()
        Dim f = NewMainForm()
        Using server As New ServerStandIn()
            OnlineProject(f, server)
            For Each r In Registers(f)
                SaveOnline(r)
                Dim onServer = Path.Combine(server.DataDir, "projects", "P1", r.FileName("P1"))
                Dim before = File.ReadAllText(onServer)
                Call New WebClient().DownloadString(server.Url & "LockRecord?pid=P1&login=bob&lock=1&table=" & r.Kind)
                r.Grid.Cell(1, 1).Text = "mine"
                Assert.Equal({Text(r.Msg & "RecordLock")}, SaveOnline(r))
                Assert.Equal(before, File.ReadAllText(onServer))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OnlineSaveOfANewRegisterNeedsTheSaveRight()
        NewDataDir()
        Dim f = NewMainForm()
        ' Every right but saving (4th of each area's four): scope of work is area 3, change control 8.
        Dim acl = New String("1"c, 60).ToCharArray()
        acl(11) = "0"c
        acl(31) = "0"c
        Using server As New ServerStandIn("--user admin --password pw --role Admin --acl " & New String(acl))
            Dim dir = OnlineProject(f, server)
            For Each r In Registers(f)
                Assert.Equal({Text("NoRightSave" & r.Msg)}, SaveOnline(r))
                Assert.False(File.Exists(Path.Combine(dir, r.FileName("P1"))))
                Assert.False(File.Exists(Path.Combine(server.DataDir, "projects", "P1", r.FileName("P1"))))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DownloadReplacesTheLocalRegisterWithTheServerCopy()
        NewDataDir()
        Dim f = NewMainForm()
        Using server As New ServerStandIn()
            Dim dir = OnlineProject(f, server)
            For Each r In Registers(f)
                ' With no copy on the server nor on disk: the server's refusal alone.
                File.Delete(Path.Combine(server.DataDir, "projects", "P1", r.FileName("P1")))
                File.Delete(Path.Combine(dir, r.FileName("P1")))
                Assert.Equal({r.FileName("P1") & " is not on the server"}, Messages(Sub() r.Click(2)))

                r.Grid.Cell(1, 1).Text = "server copy"
                SaveOnline(r)
                r.Grid.Cell(1, 1).Text = "local edit"
                r.Grid.ExportToXML(Path.Combine(dir, r.FileName("P1")))
                Assert.Empty(Messages(Sub() r.Click(2)))
                Assert.Equal("server copy", r.Grid.Cell(1, 1).Text)
                Assert.Contains("server copy", File.ReadAllText(Path.Combine(dir, r.FileName("P1"))))
                ' The staged copy is gone from the server's Uploads.
                Assert.Empty(Directory.GetFiles(Path.Combine(server.DataDir, "Uploads"), "*" & r.FileName("P1")))
            Next
        End Using
    End Sub

End Class
