Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Xunit

''' <summary>
''' Online jobs against the server stand-in: logon and logout, the project created, opened and
''' saved online, users, roles and their rights, the document index and the document search.
''' </summary>
Public Class OnlineTests

    ''' <summary>The panels that Save All saves, each finishing its upload in its Timer1.</summary>
    Private Shared Function Panels(f As jaltavan.frmMainForm) As Control()
        Return {f.Ctlprojectcp1, f.UctlProjectChart1, f.Uctlprojectcharter2, f.Uctlprojectcontrol2, f.Uctlprojectcost2,
                f.Uctlprojectlesson2, f.Uctlprojectrc2, f.UCtlProjectRisk2, f.Uctlprojectsow2, f.Uctlprojectwbsm1}
    End Function

    ''' <summary>
    ''' Each call (its URL, then its body) that act makes to the site URL it is handed, a site that
    ''' refuses every call.
    ''' </summary>
    Private Shared Function CallsMade(act As Action(Of String)) As List(Of String)
        Dim calls As New List(Of String)
        Dim url As String = String.Format("http://127.0.0.1:{0}/", ServerStandIn.FreePort())
        Using site As New Net.HttpListener
            site.Prefixes.Add(url)
            site.Start()
            Threading.Tasks.Task.Run(Sub()
                                         Try
                                             Do
                                                 Dim c = site.GetContext()
                                                 calls.Add(c.Request.RawUrl & " " & New StreamReader(c.Request.InputStream).ReadToEnd())
                                                 c.Response.StatusCode = 400
                                                 c.Response.Close()
                                             Loop
                                         Catch ex As Exception
                                         End Try
                                     End Sub)
            act(url)
        End Using
        Return calls
    End Function

    ''' <summary>Runs body, then the message loop until every panel's upload has ended.</summary>
    Private Shared Function Saving(f As jaltavan.frmMainForm, body As Action) As List(Of String)
        Return Messages(Sub()
                            body()
                            Pump(Function() Panels(f).All(Function(p) Not CType(p.GetType().GetProperty("Timer1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Timer).Enabled))
                        End Sub)
    End Function

    Private Shared Function ServerData(server As ServerStandIn) As XmlDocument
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(server.DataDir, "data.xml"))
        Return doc
    End Function

    ''' <summary>Logon, then Project > Create Project online.</summary>
    Private Shared Function OnlineProject(server As ServerStandIn, id As String, ByRef msgs As List(Of String), Optional user As String = "admin") As jaltavan.frmMainForm
        NewDataDir()
        Dim f = NewMainForm()
        msgs = Saving(f, Sub()
                             Logon(f, server, user)
                             CreateProject(f, id, #1/1/2024#, #3/1/2024#)
                         End Sub)
        Return f
    End Function

    <Fact>
    Public Sub ProjectIsCreatedOpenedAndSavedOnline()
        Using server As New ServerStandIn()
            Dim msgs As List(Of String) = Nothing
            Dim f = OnlineProject(server, "P2", msgs)
            ' Every panel writes its first file and uploads it: no missing dates, no refused right.
            Assert.Equal(Enumerable.Repeat("Success", 10), msgs)
            Assert.True(File.Exists(Path.Combine(server.DataDir, "projects", "P2", "P2_charter.xml")))
            Assert.NotNull(ServerData(server).SelectSingleNode("//summaryTable[@pid='P2'][@expectedstartdate]"))

            ' Opened from another data folder, as on another machine: the summary comes from the
            ' server's row and the rights from the user's role in the project.
            Dim dataDir As String = NewDataDir()
            msgs = Messages(Sub() OpenProject(f, "P2"))
            Assert.Empty(msgs)
            Assert.Equal("Admin", jaltavan.App.gtxt_ProjectRole)
            Assert.Equal("1", f.szAccessRights(15, 4))
            Dim summary As New XmlDocument
            summary.Load(Path.Combine(dataDir, "remote", "P2", "P2_summary.xml"))
            Assert.Equal("P2", summary.SelectSingleNode("/ProjectRoot/ProjectTable/@ProjectID").Value)
            Assert.NotEqual("", summary.SelectSingleNode("/ProjectRoot/ProjectTable/@ExpectedStartDate").Value)

            msgs = Saving(f, Sub() ClickToolbar(f, f.tsSaveAll))
            Assert.Equal(Enumerable.Repeat("Success", 10), msgs)
        End Using
    End Sub

    <Fact>
    Public Sub ProjectRefusedByTheServerLeavesNoFolder()
        Dim dataDir As String = NewDataDir()
        Using server As New ServerStandIn()
            ' Another machine has already created P7 on the server.
            Using w As New System.Net.WebClient
                w.DownloadString(server.Url & "Project?Action=7&pid=P7")
            End Using
            Dim f = NewMainForm()
            Logon(f, server)
            Dim folderLeft As Boolean = True
            Dim msgs = Messages(Sub()
                                    WhenShown(Of jaltavan.frmCreateProject)(Sub(d)
                                                                                d.txtProjectID.Text = "P7"
                                                                                d.btConfirm.PerformClick()
                                                                                folderLeft = Directory.Exists(Path.Combine(dataDir, "remote", "P7"))
                                                                                ' A retry reaches the server again.
                                                                                d.btConfirm.PerformClick()
                                                                                d.btCancel.PerformClick()
                                                                            End Sub)
                                    f.mnuCreateProject.PerformClick()
                                End Sub)
            Assert.False(folderLeft)
            Assert.Equal({"Project P7 already exists", "Project P7 already exists"}, msgs)
        End Using
    End Sub

    Private Shared Function Res(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    Private Shared Sub Pick(list As ListView, text As String, ok As Button)
        For Each item As ListViewItem In list.Items
            item.Selected = (item.Text = text)
        Next
        ok.PerformClick()
    End Sub

    Private Shared Function Row(server As ServerStandIn, kind As String, key As String, value As String) As XmlElement
        Return CType(ServerData(server).SelectSingleNode(String.Format("//{0}Table[@{1}='{2}']", kind, key, value)), XmlElement)
    End Function

    <Fact>
    Public Sub LogonOpensTheOnlineMenusAndLogoutEndsIt()
        NewDataDir()
        Using server As New ServerStandIn()
            Dim f = NewMainForm()
            Dim menus() As ToolStripMenuItem = {f.mnuUUser, f.mnuURole, f.AddUserToolStripMenuItem, f.AddRoleToolStripMenuItem,
                f.UpdateUserToolStripMenuItem, f.UpdateRoleToolStripMenuItem, f.DeleteUserToolStripMenuItem, f.DeleteRoleToolStripMenuItem}
            ' As the main form's Load leaves them offline.
            For Each m In menus
                m.Enabled = False
            Next
            Logon(f, server)
            Assert.Equal("Online", jaltavan.App.gtxt_CurrentMode)
            Assert.Equal("admin", kpmslib.gtxt_userid)
            Assert.Equal("Admin", jaltavan.App.gtxt_ProjectRole)
            Assert.All(menus, Sub(m) Assert.True(m.Enabled, m.Name))
            Assert.Equal("1", Row(server, "user", "userid", "admin").GetAttribute("logged"))

            f.LogoutToolStripMenuItem.PerformClick()
            Assert.Equal("Offline", jaltavan.App.gtxt_CurrentMode)
            Assert.Equal("0", Row(server, "user", "userid", "admin").GetAttribute("logged"))
        End Using
    End Sub

    <Fact>
    Public Sub LogonChecksItsFieldsAndLocksTheUserAfterThreeWrongPasswords()
        NewDataDir()
        Using server As New ServerStandIn()
            Dim f = NewMainForm()
            Dim enabled As Boolean
            Dim msgs = Messages(Sub()
                                    WhenShown(Of jaltavan.frmLogonForm)(
                                        Sub(d)
                                            ' Password first, then the user ID, enables the logon button.
                                            d.txtPassword.Text = "wrong"
                                            d.txtUserID.Text = "admin"
                                            enabled = d.blRemote.Enabled
                                            d.txtServer.Text = ""
                                            d.blRemote.PerformClick()
                                            d.txtServer.Text = server.Url
                                            d.txtUserID.Text = " "
                                            d.blRemote.PerformClick()
                                            d.txtUserID.Text = "admin"
                                            d.txtPassword.Text = " "
                                            d.blRemote.PerformClick()
                                            d.txtPassword.Text = "wrong"
                                            For i As Integer = 1 To 4
                                                d.blRemote.PerformClick()
                                            Next
                                        End Sub)
                                    ClickToolbar(f, f.tsOnline)
                                End Sub)
            Assert.True(enabled)
            Assert.Equal({Res("MissingRemoteHost"), Res("MissingUserID"), Res("MissingPassword"), Res("UserIDPasswordNotMatch"),
                          Res("UserIDPasswordNotMatch"), Res("UserIDPasswordNotMatch"), Res("LockUser")}, msgs)
            Assert.Equal("1", Row(server, "user", "userid", "admin").GetAttribute("disable"))

            ' The right password no longer lets the locked user in.
            msgs = Messages(Sub() Logon(f, server))
            Assert.Equal({Res("UserDisabled")}, msgs)
            Assert.Equal("Offline", jaltavan.App.gtxt_CurrentMode)

            ' The password goes in the request body, not in the URL.
            Dim calls = CallsMade(Sub(url) Messages(Sub()
                                                        WhenShown(Of jaltavan.frmLogonForm)(Sub(d)
                                                                                                d.txtServer.Text = url
                                                                                                d.txtUserID.Text = "admin"
                                                                                                d.txtPassword.Text = "s3cret"
                                                                                                d.blRemote.PerformClick()
                                                                                                d.Close()
                                                                                            End Sub)
                                                        ClickToolbar(f, f.tsOnline)
                                                    End Sub))
            Assert.Contains("&password=s3cret", Assert.Single(calls))
            Assert.DoesNotContain("s3cret", calls(0).Split(" "c)(0))
        End Using
    End Sub

    <Fact>
    Public Sub UserIsAddedUpdatedAndDeleted()
        NewDataDir()
        Using server As New ServerStandIn()
            Dim f = NewMainForm()
            Logon(f, server)
            WhenShown(Of jaltavan.frmUser)(Sub(d)
                                               d.txtUserID.Text = "ann"
                                               d.txtPassword.Text = "secret"
                                               d.txtSurname.Text = "Lee"
                                               d.txtEmail.Text = "ann@example.com"
                                               d.btSave.PerformClick()
                                           End Sub)
            f.AddUserToolStripMenuItem.PerformClick()
            Assert.Equal("Lee", Row(server, "user", "userid", "ann").GetAttribute("surname"))

            ' The password and private key go in the request body, not in the URL.
            Dim calls = CallsMade(Sub(url)
                                      kpmslib.gtxt_httpsite = url
                                      Messages(Sub()
                                                   WhenShown(Of jaltavan.frmUser)(Sub(d)
                                                                                      d.txtUserID.Text = "bob"
                                                                                      d.txtPassword.Text = "s3cret"
                                                                                      d.txtPrivatekey.Text = "k3y"
                                                                                      d.btSave.PerformClick()
                                                                                      d.Close()
                                                                                  End Sub)
                                                   f.AddUserToolStripMenuItem.PerformClick()
                                               End Sub)
                                      kpmslib.gtxt_httpsite = server.Url
                                  End Sub)
            Assert.Contains("&password=s3cret&", Assert.Single(calls))
            Assert.Contains("&privatekey=k3y&", calls(0))
            Assert.DoesNotContain("s3cret", calls(0).Split(" "c)(0))
            Assert.DoesNotContain("k3y", calls(0).Split(" "c)(0))

            ' Update and delete pick the user from the server's list.
            WhenShown(Of jaltavan.frmUser)(Sub(d)
                                               WhenShown(Of jaltavan.frmSelectUser)(Sub(s) Pick(s.lvUser, "ann", s.btOK))
                                               d.btUserList.PerformClick()
                                               Assert.Equal("ann@example.com", d.txtEmail.Text)
                                               d.txtSurname.Text = "Wong"
                                               d.chkDisable.Checked = True
                                               d.btSave.PerformClick()
                                           End Sub)
            f.UpdateUserToolStripMenuItem.PerformClick()
            Dim ann = Row(server, "user", "userid", "ann")
            Assert.Equal({"Wong", "secret", "ann@example.com", "1"}, {ann.GetAttribute("surname"), ann.GetAttribute("password"), ann.GetAttribute("email"), ann.GetAttribute("disable")})

            WhenShown(Of jaltavan.frmUser)(Sub(d)
                                               WhenShown(Of jaltavan.frmSelectUser)(Sub(s) Pick(s.lvUser, "ann", s.btOK))
                                               d.btUserList.PerformClick()
                                               d.btSave.PerformClick()
                                           End Sub)
            f.DeleteUserToolStripMenuItem.PerformClick()
            Assert.Null(Row(server, "user", "userid", "ann"))
        End Using
    End Sub

    ''' <summary>A grid cell as the grid draws it, its pixels joined.</summary>
    Private Shared Function CellPixels(g As FlexCell.Grid, row As Integer, col As Integer) As String
        Using b As New Bitmap(40, 20), gr As Graphics = Graphics.FromImage(b)
            CallPrivate(g, "DrawCell", gr, row, col, New Rectangle(0, 0, 40, 20))
            Return String.Join(",", Enumerable.Range(0, 800).Select(Function(i) b.GetPixel(i Mod 40, i \ 40).ToArgb()))
        End Using
    End Function

    <Fact>
    Public Sub RoleIsAddedUpdatedAndDeleted()
        NewDataDir()
        Using server As New ServerStandIn()
            Dim f = NewMainForm()
            Logon(f, server)
            ' Row 2 is the project charter, columns 2 to 5 its Read, Update, Create and Delete.
            Dim checkedCell, uncheckedCell As String
            WhenShown(Of jaltavan.frmRole)(Sub(d)
                                               d.txtRole.Text = "Viewer"
                                               d.gdAccessControl.Cell(2, 2).Text = "1"
                                               checkedCell = CellPixels(d.gdAccessControl, 2, 2)
                                               uncheckedCell = CellPixels(d.gdAccessControl, 2, 3)
                                               d.btSave.PerformClick()
                                           End Sub)
            f.AddRoleToolStripMenuItem.PerformClick()
            ' A right held shows in its check cell.
            Assert.NotEqual(uncheckedCell, checkedCell)
            Assert.Equal("0000" & "1000" & New String("0"c, 52), Row(server, "role", "role", "Viewer").GetAttribute("ACL"))

            WhenShown(Of jaltavan.frmRole)(Sub(d)
                                               WhenShown(Of jaltavan.frmSelectRole)(Sub(s) Pick(s.lvRole, "Viewer", s.btOK))
                                               d.btRetreiveRole.PerformClick()
                                               d.gdAccessControl.Cell(15, 5).Text = "1"
                                               d.btSave.PerformClick()
                                           End Sub)
            f.UpdateRoleToolStripMenuItem.PerformClick()
            Assert.Equal("0000" & "1000" & New String("0"c, 51) & "1", Row(server, "role", "role", "Viewer").GetAttribute("ACL"))

            WhenShown(Of jaltavan.frmRole)(Sub(d)
                                               WhenShown(Of jaltavan.frmSelectRole)(Sub(s) Pick(s.lvRole, "Viewer", s.btOK))
                                               d.btRetreiveRole.PerformClick()
                                               d.btSave.PerformClick()
                                           End Sub)
            f.DeleteRoleToolStripMenuItem.PerformClick()
            Assert.Null(Row(server, "role", "role", "Viewer"))
        End Using
    End Sub

    <Fact>
    Public Sub RoleRightsEnableThePanelsAndTheirSave()
        ' Every right but those of the risk register (row 7).
        Dim acl As String = New String("1"c, 24) & "0000" & New String("1"c, 32)
        Using server As New ServerStandIn("--user ann --password pw --role Planner --acl " & acl)
            Dim msgs As List(Of String) = Nothing
            Dim f = OnlineProject(server, "P3", msgs, "ann")
            Assert.Equal(Enumerable.Repeat("Success", 9).Concat({Res("NoRightSaveRisk")}).OrderBy(Function(m) m), msgs.OrderBy(Function(m) m))
            Assert.False(File.Exists(Path.Combine(server.DataDir, "projects", "P3", "P3_risk.xml")))

            f.mnuKRisk.PerformClick()
            Assert.False(f.UCtlProjectRisk2.Enabled)
            f.mnuKProjectCharter.PerformClick()
            Assert.True(f.Uctlprojectcharter2.Enabled)
        End Using
    End Sub


    ''' <summary>
    ''' Opens the project online, shows its project charter documents and saves a document
    ''' shared with admin (Read) through the document index; returns the saving's messages.
    ''' </summary>
    Private Shared Function SaveDocument(f As jaltavan.frmMainForm, id As String, fileName As String, keywords As String) As List(Of String)
        Assert.Empty(Messages(Sub() OpenProject(f, id)))
        f.mnuDProjectCharter.PerformClick()
        Dim doc = f.UctlDocumentIndex1
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jd" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, fileName), "The plan of " & id)
        doc.txtDocumentName.Text = "Plan"
        doc.rtKeywords.Text = keywords
        ' The main form is not shown, so its panels' buttons take no PerformClick.
        AnswerFileDialog(Path.Combine(dir, fileName))
        CallPrivate(doc, "btBrowse_Click", doc.btBrowse, EventArgs.Empty)
        WhenShown(Of jaltavan.frmSelectUser)(Sub(s) Pick(s.lvUser, "admin", s.btOK))
        CallPrivate(doc, "btUserList_Click", doc.btUserList, EventArgs.Empty)
        doc.gridSharedBy.Cell(1, 2).Text = "1"
        Return Messages(Sub()
                            CallPrivate(doc, "tbDocumentIndex_ButtonClick", doc.tbDocumentIndex, New ToolBarButtonClickEventArgs(doc.tbSave))
                            Pump(Function() Not doc.Timer1.Enabled)
                        End Sub)
    End Function

    <Fact>
    Public Sub DocumentIsRegisteredAndUploaded()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "P4", Nothing)
            Dim msgs = SaveDocument(f, "P4", "plan.txt", "budget milestones")
            Assert.Equal({"Success"}, msgs)
            Dim docRow = Row(server, "document", "pid", "P4")
            Assert.Equal({"Plan", "Project Charter", "budget milestones", "plan.txt", "<admin,10>"},
                         {"name", "category", "keywords", "filename", "shared"}.Select(Function(a) docRow.GetAttribute(a)))
            Assert.Equal("The plan of P4", File.ReadAllText(Path.Combine(server.DataDir, "projects", "P4", "P4_plan.txt")))
            ' The lock the save took is released.
            Assert.Empty(ServerData(server).SelectNodes("//lockTable[@table='document']"))
        End Using
    End Sub


    <Fact>
    Public Sub SearchFindsDocumentsByKeyWord()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "P5", Nothing)
            SaveDocument(f, "P5", "spec.txt", "interface protocol")
            Dim found As String() = Nothing
            WhenShown(Of jaltavan.frmSearchEngine)(Sub(d)
                                                       d.txtCriteria.Text = "Protocol"
                                                       d.blSearch.PerformClick()
                                                       found = d.lvSearchDoc.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))).ToArray()
                                                       d.Close()
                                                   End Sub)
            CallPrivate(f, "llSearch_LinkClicked", f.llSearch, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link()))
            Assert.Equal({"spec.txt|P5|interface protocol"}, found)
        End Using
    End Sub


    <Fact>
    Public Sub DocumentIsListedByCategoryAndDownloaded()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "P6", Nothing)
            SaveDocument(f, "P6", "plan.txt", "budget")
            Dim doc = f.UctlDocumentIndex1
            ' The document tree keeps its areas; the project's ID names the tree.
            Assert.Equal({"P6", "Summary"}, {f.tvDocument.Nodes(0).Text, f.tvDocument.Nodes(0).Nodes(0).Text})
            f.mnuDSummary.PerformClick()
            Assert.Empty(doc.lvDocumentList.Items)
            f.mnuDProjectCharter.PerformClick()
            Dim item As ListViewItem = Assert.Single(doc.lvDocumentList.Items.Cast(Of ListViewItem))
            Assert.Equal({"Plan", "Project Charter", "admin", "<admin,10>", "plan.txt"},
                         {0, 1, 3, 5, 7}.Select(Function(c) item.SubItems(c).Text))

            ' Check out fetches the file from the server into the project folder.
            Dim handle As IntPtr = doc.lvDocumentList.Handle ' a list with no window keeps no selection
            item.Selected = True
            Assert.Empty(Messages(Sub() CallPrivate(doc, "CheckOutM_Click", doc.CheckOutM, EventArgs.Empty)))
            Assert.Equal("The plan of P6", File.ReadAllText(Path.Combine(jaltavan.App.gtxt_ProjectPath.Replace("\", "/"), "plan.txt")))
            ' The copy staged for the download is removed.
            Assert.Empty(Directory.GetFiles(Path.Combine(server.DataDir, "Uploads"), "*plan*"))
        End Using
    End Sub

End Class
