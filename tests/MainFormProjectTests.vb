Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Xml
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The main form's project jobs offline, on a temp data folder, through its menus, toolbar and
''' dialogs: data directory, create, open, close, save, exit, the knowledge areas, sub-projects,
''' export and import, and the skin.
''' </summary>
Public Class MainFormProjectTests

    Private Shared Function R(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    ''' <summary>Under Mono a child of an unshown form reads Visible False: its own flag.</summary>
    Private Shared Function Shown(c As Control) As Boolean
        Return CBool(GetType(Control).GetProperty("VisibleInternal", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c))
    End Function

    Private Shared Function Panels(f As jaltavan.frmMainForm) As Control()
        Return {f.Ctlprojectcp1, f.UctlProjectChart1, f.Uctlprojectcharter2, f.Uctlprojectcontrol2, f.Uctlprojectcost2,
                f.Uctlprojectlesson2, f.Uctlprojectrc2, f.UCtlProjectRisk2, f.Uctlprojectsow2, f.Uctlprojectwbsm1}
    End Function

    ''' <summary>Opens frmDataDirectory with the menu item, types the path and confirms.</summary>
    Private Shared Function DataDialog(item As ToolStripItem, text As String) As List(Of String)
        Return Messages(Sub()
                            WhenShown(Of jaltavan.frmDataDirectory)(Sub(d)
                                                                         d.txtDataDirectory.Text = text
                                                                         d.btConfirm.PerformClick()
                                                                         If d.Visible Then d.btCancel.PerformClick()
                                                                     End Sub)
                            item.PerformClick()
                        End Sub)
    End Function

    ''' <summary>Project > Create Project with values the dialog refuses: its message, then Cancel.</summary>
    Private Shared Function RefusedCreate(f As jaltavan.frmMainForm, id As String, start As Date, finish As Date) As List(Of String)
        Return Messages(Sub()
                            WhenShown(Of jaltavan.frmCreateProject)(Sub(d)
                                                                         d.txtProjectID.Text = id
                                                                         d.DPStartDate.Value = start
                                                                         d.DPCompletionDate.Value = finish
                                                                         d.btConfirm.PerformClick()
                                                                         d.btCancel.PerformClick()
                                                                     End Sub)
                            f.mnuCreateProject.PerformClick()
                        End Sub)
    End Function

    <Fact>
    Public Sub ChangeDataDirectoryWritesTheTypedFolder()
        Dim dataDir As String = NewDataDir()
        ' A new machine: the data folder set before doesn't exist.
        SetSetting("SOFTWARE\RealProject", "DataPath", dataDir & "-gone")
        Dim f = NewMainForm()
        Assert.Empty(DataDialog(f.ChangeDataDirectoryToolStripMenuItem, dataDir))
        Assert.Equal(dataDir, kpmslib.RegValue(RegistryHive.LocalMachine, "SOFTWARE\RealProject", "DataPath", ""))

        Assert.Equal({R("DataDirectoryError")}, DataDialog(f.ChangeDataDirectoryToolStripMenuItem, dataDir & "-missing"))
        Assert.Equal({R("DataDirectoryError")}, DataDialog(f.ChangeDataDirectoryToolStripMenuItem, ""))
        Assert.Equal(dataDir, kpmslib.RegValue(RegistryHive.LocalMachine, "SOFTWARE\RealProject", "DataPath", ""))
    End Sub

    <Fact>
    Public Sub CreateProjectMakesTheFolderSummaryAndPanelFiles()
        Dim dataDir As String = NewDataDir()
        Dim f = NewMainForm()
        WhenShown(Of jaltavan.frmCreateProject)(Sub(d)
                                                     d.txtProjectID.Text = "P1"
                                                     d.DPStartDate.Value = #1/1/2024#
                                                     d.DPCompletionDate.Value = #3/1/2024#
                                                     d.btConfirm.PerformClick()
                                                 End Sub)
        Assert.Empty(Messages(Sub() ClickToolbar(f, f.tsCreate)))

        Dim folder As String = dataDir & "\local\P1"
        Dim summary As New XmlDocument
        summary.Load(Path.Combine(folder, "P1_summary.xml"))
        Assert.Equal("P1", summary.SelectSingleNode("/ProjectRoot/ProjectTable/@ProjectID").Value)
        Assert.Equal(#1/1/2024#, CDate(summary.SelectSingleNode("/ProjectRoot/ProjectTable/@ExpectedStartDate").Value))
        Assert.Equal("P1", f.tvProject1.Nodes(0).Nodes(0).Text)
        Assert.True(f.tsSaveAll.Enabled)
        Assert.All(Panels(f), Sub(p) Assert.Equal(folder, CObj(p).szDocPath))
        Assert.True(File.Exists(Path.Combine(folder, "P1_charter.xml")))
        Assert.True(File.Exists(Path.Combine(folder, "P1_chart.xml")))
    End Sub

    <Fact>
    Public Sub CreateProjectRefusesAMissingIdBadDatesAndATakenId()
        Dim dataDir As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P2", #1/1/2024#, #3/1/2024#)
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        Assert.Equal({R("ProjectIDMissing")}, RefusedCreate(f, " ", #1/1/2024#, #3/1/2024#))
        Assert.Equal({R("CompletionDategreaterStartDate")}, RefusedCreate(f, "P3", #3/2/2024#, #3/1/2024#))
        Assert.False(Directory.Exists(Path.Combine(dataDir, "local", "P3")))
        Assert.Equal({R("ProjectIDExist")}, RefusedCreate(f, "P2", #1/1/2024#, #3/1/2024#))
        ' P1 stays open and is kept in its own folder, not in the taken one.
        Assert.Equal(dataDir & "\local\P1", f.Uctlprojectcharter2.szDocPath)
        Assert.Empty(Directory.GetFiles(dataDir & "\local\P2", "P1*"))
    End Sub

    <Fact>
    Public Sub CreateProjectCancelKeepsTheProjectAsItWasAndCreateEnablesItsReports()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        Dim cancel = Sub()
                         WhenShown(Of jaltavan.frmCreateProject)(Sub(d) d.btCancel.PerformClick())
                         ClickToolbar(f, f.tsCreate)
                     End Sub
        ' An unsaved charter title survives Cancel; a closed project stays closed.
        f.Uctlprojectcharter2.txtProjectTitle.Text = "Bridge"
        cancel()
        Assert.Equal("Bridge", f.Uctlprojectcharter2.txtProjectTitle.Text)
        ClickToolbar(f, f.tsClose)
        cancel()
        Assert.False(f.XpPanel1.Enabled)
        ' Once a project is created, Report > Current Project is available, as after Open.
        CreateProject(f, "P2", #1/1/2024#, #3/1/2024#)
        Assert.True(f.CurrentProjectMenu.Enabled)
    End Sub

    <Fact>
    Public Sub OpenProjectListsTheProjectsAndOpensTheChosenOne()
        Dim dataDir As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        CreateProject(f, "P2", #2/1/2024#, #4/1/2024#)
        f = NewMainForm()
        Dim listed As String() = Nothing
        WhenShown(Of jaltavan.frmSelectProject)(Sub(d)
                                                     listed = d.lvProject.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                                                     d.lvProject.Items(1).Selected = True
                                                     d.btSelect.PerformClick()
                                                 End Sub)
        Assert.Empty(Messages(Sub() ClickToolbar(f, f.tsOpen)))
        Assert.Equal({"P2", "P1"}, listed)
        Dim folder As String = dataDir & "\local\P1"
        Assert.Equal("P1", f.tvProject1.Nodes(0).Nodes(0).Text)
        Assert.All(Panels(f), Sub(p)
                                  Assert.Equal("P1", CObj(p).szProjectID)
                                  Assert.Equal(folder, CObj(p).szDocPath)
                              End Sub)
        Assert.True(Shown(f.Uctlprojectcharter2))

        OpenProject(f, "P2")
        Assert.Equal(dataDir & "\local\P2", f.UctlProjectChart1.szDocPath)
    End Sub

    <Fact>
    Public Sub SaveCloseAndExitActOnTheOpenProject()
        Dim dataDir As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        Dim charter As String = Path.Combine(dataDir, "local", "P1", "P1_charter.xml")
        File.Delete(charter)
        ClickToolbar(f, f.tsSaveAll)
        Assert.True(File.Exists(charter))
        File.Delete(charter)
        f.mnuSaveProject.PerformClick()
        Assert.True(File.Exists(charter))

        ClickToolbar(f, f.tsClose)
        Assert.False(f.tsSaveAll.Enabled)
        Assert.False(f.XpPanel1.Enabled)
        Assert.DoesNotContain(Panels(f), Function(p) Shown(p))

        ' Exit asks to save a project left open: Cancel keeps the program, Yes saves and ends it.
        f = NewMainForm()
        OpenProject(f, "P1")
        f.dLastModifiedTime = Now.AddMinutes(-1)
        Assert.Equal({R("QuitSaveMessage")}, Messages(Sub() f.ExitToolStripMenuItem.PerformClick(), DialogResult.Cancel))
        Assert.False(f.IsDisposed)
        File.Delete(charter)
        Dim window As New Form
        window.Show()
        Assert.Equal({R("QuitSaveMessage")}, Messages(Sub() f.ExitToolStripMenuItem.PerformClick(), DialogResult.Yes))
        Assert.True(File.Exists(charter))
        Assert.True(window.IsDisposed)
    End Sub

    <Fact>
    Public Sub EveryAreaShowsFromTheTreesAndTheDropDowns()
        NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        Dim areas As New Dictionary(Of String, Control) From {
            {"Summary", f.UCtlProjectsummary2}, {"Project Charter", f.Uctlprojectcharter2}, {"Scope of Work", f.Uctlprojectsow2},
            {"Work Breakdown Structure", f.Uctlprojectwbsm1}, {"Chart", f.UctlProjectChart1}, {"Cost", f.Uctlprojectcost2},
            {"Risk", f.UCtlProjectRisk2}, {"Change Control", f.Uctlprojectcontrol2}, {"Team", f.Uctlprojectrc2},
            {"Communication Plan", f.Ctlprojectcp1}, {"Closure Administration", f.Uctlprojectlesson2}}
        Dim all As Control() = areas.Values.Concat({f.UctlDocumentIndex1}).ToArray()
        Dim onlyShown As Action(Of Control, String) =
            Sub(c, how) Assert.True(all.All(Function(p) Shown(p) = (p Is c)), how)

        f.tvProject1.Handle.ToString()
        f.tvDocument.Handle.ToString()
        For Each node As TreeNode In f.tvProject1.Nodes(0).Nodes(0).Nodes
            f.tvProject1.SelectedNode = node
            onlyShown(areas(node.Text), "tree " & node.Text)
        Next
        Dim seen As New List(Of String)
        For Each item As ToolStripItem In f.tsKA.DropDownItems
            item.PerformClick()
            onlyShown(areas(f.szSelectedKA), "drop-down " & item.Text)
            seen.Add(f.szSelectedKA)
        Next
        For Each node As TreeNode In f.tvDocument.Nodes(0).Nodes
            f.tvDocument.SelectedNode = node
            onlyShown(f.UctlDocumentIndex1, "document tree " & node.Text)
            Assert.Equal(node.Text, f.UctlDocumentIndex1.szCategory)
        Next
        For Each item As ToolStripItem In f.tsDocument.DropDownItems
            item.PerformClick()
            onlyShown(f.UctlDocumentIndex1, "document drop-down " & item.Text)
            seen.Add(f.UctlDocumentIndex1.szCategory)
        Next
        Assert.Equal(areas.Keys.Concat(areas.Keys).OrderBy(Function(a) a), seen.OrderBy(Function(a) a))
    End Sub

    <Fact>
    Public Sub SubprojectsAreListedWrittenAndAddedToTheChart()
        Dim dataDir As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P2", #2/1/2024#, #4/1/2024#)
        CreateProject(f, "P3", #3/1/2024#, #5/1/2024#)
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        Dim offered As String() = Nothing, selected As String() = Nothing, moved As New List(Of Integer)
        Dim pick As Action(Of jaltavan.frmSubProject) =
            Sub(d)
                offered = d.ListProjects.Items.Cast(Of String).ToArray()
                selected = d.ListSelected.Items.Cast(Of String).ToArray()
                ' Both added at once and taken back at once, then P2 alone.
                For Each l In {d.ListProjects, d.ListSelected}
                    l.SetSelected(0, True)
                    l.SetSelected(1, True)
                    If l Is d.ListProjects Then d.btAdd.PerformClick() Else d.btRemove.PerformClick()
                    moved.Add(d.ListSelected.Items.Count)
                Next
                d.ListProjects.SelectedItem = "P2"
                d.btAdd.PerformClick()
                d.btClose.PerformClick()
            End Sub
        WhenShown(pick)
        Assert.Empty(Messages(Sub() f.CreateToolStripMenuItem.PerformClick()))
        Assert.Equal({"P2", "P3"}, offered.OrderBy(Function(s) s).ToArray())
        Assert.Empty(selected)
        Assert.Equal({2, 0}, moved)
        Dim summary As New XmlDocument
        summary.Load(Path.Combine(dataDir, "local", "P1", "P1_summary.xml"))
        Assert.Equal({"P2"}, summary.SelectNodes("/ProjectRoot/SubProject/@Name").Cast(Of XmlNode).Select(Function(n) n.Value).ToArray())
        Assert.Single(f.UctlProjectChart1.Project1.Project.Tasks.Cast(Of DlhSoft.ProjectManagement.Framework.Task).Where(Function(t) t.Name = "P2"))

        ' The next time the sub-project is listed as chosen, and not offered again.
        WhenShown(Of jaltavan.frmSubProject)(Sub(d)
                                                  offered = d.ListProjects.Items.Cast(Of String).ToArray()
                                                  selected = d.ListSelected.Items.Cast(Of String).ToArray()
                                                  d.btCancel.PerformClick()
                                              End Sub)
        f.CreateToolStripMenuItem.PerformClick()
        Assert.Equal({"P3"}, offered)
        Assert.Equal({"P2"}, selected)
    End Sub

    <Fact>
    Public Sub ExportZipsAProjectFolderAndImportUnzipsIt()
        Dim dataDir As String = NewDataDir()
        Dim f = NewMainForm()
        CreateProject(f, "P1", #1/1/2024#, #3/1/2024#)
        Dim folder As String = Path.Combine(dataDir, "local", "P1")
        Dim msgs = DataDialog(f.ExportToolStripMenuItem, folder)
        Assert.Equal({R("ExportSuccess") & " " & folder & ".zip"}, msgs)
        Dim names As String()
        Using zip As ZipArchive = ZipFile.OpenRead(folder & ".zip")
            names = zip.Entries.Select(Function(e) e.FullName).ToArray()
        End Using
        Assert.Equal(Directory.GetFiles(folder).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(s) s), names.OrderBy(Function(s) s))
        Assert.Contains("P1_summary.xml", names)

        Assert.Equal({R("DirectoryNotExist")}, DataDialog(f.ExportToolStripMenuItem, folder & "-missing"))
        Assert.Equal({R("NotProjectDirectory")}, DataDialog(f.ExportToolStripMenuItem, dataDir))

        Dim copy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".zip")
        File.Copy(folder & ".zip", copy)
        Dim target As String = Path.Combine(dataDir, "local", Path.GetFileNameWithoutExtension(copy))
        msgs = DataDialog(f.ImportToolStripMenuItem, copy)
        Assert.Single(msgs)
        Assert.StartsWith(R("ImportSuccess"), msgs(0))
        Assert.Equal(File.ReadAllText(Path.Combine(folder, "P1_summary.xml")), File.ReadAllText(Path.Combine(target, "P1_summary.xml")))
        Assert.Equal({R("FileNotExist")}, DataDialog(f.ImportToolStripMenuItem, copy & "-missing"))
    End Sub

    <Fact>
    Public Sub ChosenSkinGoesToTheSkinEngineAndTheRegistry()
        NewDataDir()
        Dim f = NewMainForm()
        Dim skin As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ssk")
        File.WriteAllText(skin, "")
        AnswerFileDialog(skin)
        f.ChangeWindowsSkinsToolStripMenuItem.PerformClick()
        Assert.Equal(skin, f.SkinEngine1.SkinFile)
        Assert.Equal(skin, kpmslib.RegValue(RegistryHive.LocalMachine, "SOFTWARE\RealProject", "Skin", ""))
    End Sub

End Class
