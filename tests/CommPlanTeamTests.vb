Imports System.IO
Imports System.Net
Imports System.Reflection
Imports jaltavan.cp
Imports jaltavan.rc
Imports Xunit

''' <summary>
''' The Communication Plan (004) and Team (011) panels as the main form hosts them.
''' The main form is never shown (its Load holds the licence check), so its controls have no
''' window: a tree gets one through Live to raise its selection events, and buttons and tool
''' strips are clicked through their own OnClick and OnItemClicked.
''' </summary>
Public Class CommPlanTeamTests

    Private Shared Sub Live(tv As TreeView)
        Dim h As IntPtr = tv.Handle
    End Sub

    Private Shared Sub Click(c As Control)
        CallPrivate(c, "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Sub Tool(strip As ToolStrip, item As ToolStripItem)
        CallPrivate(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(item))
    End Sub

    Private Shared Function Res(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    ''' <summary>The panel's tree as text: "Root(child(grandchild),child),Root2".</summary>
    Private Shared Function Outline(nodes As TreeNodeCollection) As String
        Return String.Join(",", nodes.Cast(Of TreeNode).Select(Function(n) n.Text & If(n.Nodes.Count > 0, "(" & Outline(n.Nodes) & ")", "")))
    End Function

    Private Shared Function CommPlan(f As jaltavan.frmMainForm) As ctlprojectcp
        CallPrivate(f, "SelectedKnowledgeArea", "Communication Plan", 0)
        Live(f.Ctlprojectcp1.tvcp)
        Return f.Ctlprojectcp1
    End Function

    Private Shared Function Team(f As jaltavan.frmMainForm) As uctlprojectrc
        CallPrivate(f, "SelectedKnowledgeArea", "Team", 0)
        Live(f.Uctlprojectrc2.tvProjectTeam)
        Return f.Uctlprojectrc2
    End Function

    ''' <summary>Add Stakeholder under parent, then the details form's Add with this ID and e-mail.</summary>
    Private Shared Function AddStakeholder(cp As ctlprojectcp, parent As TreeNode, id As String) As TreeNode
        cp.tvcp.SelectedNode = parent
        cp.AddStakeholderToolStripMenuItem.PerformClick()
        cp.tvcp.SelectedNode = parent.Nodes(parent.Nodes.Count - 1)
        cp.txtStakeholder.Text = id
        cp.txtemail.Text = id & "@example.com"
        Messages(Sub() Click(cp.btAdd))
        Return cp.tvcp.SelectedNode
    End Function

    ''' <summary>Add Team member under parent, then the details form's Add with this name and e-mail.</summary>
    Private Shared Function AddMember(rc As uctlprojectrc, parent As TreeNode, name As String) As TreeNode
        rc.tvProjectTeam.SelectedNode = parent
        rc.mnuAdd.PerformClick()
        rc.tvProjectTeam.SelectedNode = parent.Nodes(parent.Nodes.Count - 1)
        rc.txtName.Text = name
        rc.txtemail.Text = name & "@example.com"
        Messages(Sub() Click(rc.btAdd))
        Return rc.tvProjectTeam.SelectedNode
    End Function

    ''' <summary>
    ''' A drag of node over target (Nothing: the empty space below the nodes) through the tree's
    ''' own drag events; dropped only when DragOver allows the move.
    ''' </summary>
    Private Shared Function Drag(tv As TreeView, node As TreeNode, target As TreeNode) As DragDropEffects
        tv.ExpandAll()
        Dim pt As Point = If(target Is Nothing, New Point(5, tv.ClientSize.Height - 5), New Point(target.Bounds.X + 2, target.Bounds.Y + target.Bounds.Height \ 2))
        pt = tv.PointToScreen(pt)
        Dim e As New DragEventArgs(New DataObject(node), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.None)
        CallPrivate(tv, "OnDragEnter", e)
        CallPrivate(tv, "OnDragOver", e)
        If e.Effect = DragDropEffects.Move Then CallPrivate(tv, "OnDragDrop", e)
        Return e.Effect
    End Function

    ''' <summary>True while a panel's Timer1 still waits for its chunked upload to end.</summary>
    Private Shared Function Uploading(f As jaltavan.frmMainForm) As Boolean
        Return f.plcentre.Controls.Cast(Of Control).Any(
            Function(c)
                Dim p = c.GetType().GetProperty("Timer1", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
                Return p IsNot Nothing AndAlso CType(p.GetValue(c), Timer).Enabled
            End Function)
    End Function

    ''' <summary>Toolbar Save All, waiting for the uploads; the messages it showed.</summary>
    Private Shared Function SaveAll(f As jaltavan.frmMainForm) As List(Of String)
        Return Messages(Sub()
                            ClickToolbar(f, f.tsSaveAll)
                            Pump(Function() Not Uploading(f))
                        End Sub)
    End Function

    ''' <summary>
    ''' A new machine (data folder) logged on to the server as user: the project is created there
    ''' when create is set, then opened through the picker, which fetches the access rights.
    ''' </summary>
    Private Shared Function OnlineProject(server As ServerStandIn, id As String, Optional user As String = "admin", Optional create As Boolean = True) As jaltavan.frmMainForm
        NewDataDir()
        Dim f = NewMainForm()
        Messages(Sub()
                     Logon(f, server, user, "pw")
                     If create Then CreateProject(f, id, #1/1/2024#, #3/1/2024#)
                     Pump(Function() Not Uploading(f))
                     OpenProject(f, id)
                 End Sub)
        Return f
    End Function

    ''' <summary>
    ''' A main form with the offline project P1 created, or opened again by a new main form (the
    ''' messages any panel shows meanwhile answered).
    ''' </summary>
    Private Shared Function OfflineProject(Optional reopen As Boolean = False) As jaltavan.frmMainForm
        If Not reopen Then NewDataDir()
        Dim f = NewMainForm()
        Messages(Sub()
                     If reopen Then OpenProject(f, "P1") Else CreateProject(f, "P1", #1/1/2024#, #6/30/2024#)
                 End Sub)
        Return f
    End Function

    ''' <summary>A script of the server stand-in, as another user's program would call it.</summary>
    Private Shared Sub ServerCall(server As ServerStandIn, script As String, query As String)
        Using w As New WebClient
            w.DownloadString(server.Url & script & "?" & query)
        End Using
    End Sub

    Private Shared Function ServerFile(server As ServerStandIn, id As String, ext As String) As String
        Return File.ReadAllText(Path.Combine(server.DataDir, "projects", id, id & ext))
    End Function

    ' ---- Offline ----

    <Fact>
    Public Sub CommPlanSavedOfflineComesBackWithItsDetails()
        Dim f = OfflineProject()
        Dim dir = jaltavan.App.gtxt_ProjectPath
        Dim cp = CommPlan(f)
        Assert.False(cp.btUserList.Enabled)
        cp.NewToolStripMenuItem.PerformClick()
        Dim ann = AddStakeholder(cp, cp.tvcp.Nodes(0), "ann")
        cp.txtFirstName.Text = "Ann"
        cp.txtCompany.Text = "Acme"
        cp.txtOfficeNo.Text = "(852) 2345-6789"
        cp.rbBiweekly.Checked = True
        cp.chkEmail.Checked = True
        cp.chkMeeting.Checked = True
        Messages(Sub() Click(cp.btAdd))
        AddStakeholder(cp, ann, "bob")
        SaveAll(f)
        Assert.True(File.Exists(Path.Combine(dir, "P1_cp.xml")))

        Dim g = OfflineProject(True)
        cp = CommPlan(g)
        Assert.Equal("Stakeholder List(ann(bob))", Outline(cp.tvcp.Nodes))
        cp.tvcp.SelectedNode = cp.tvcp.Nodes(0).Nodes(0)
        Assert.Equal({"ann", "Ann", "Acme", "ann@example.com", "(852) 2345-6789"},
                     {cp.txtStakeholder.Text, cp.txtFirstName.Text, cp.txtCompany.Text, cp.txtemail.Text, cp.txtOfficeNo.Text})
        Assert.True(cp.rbBiweekly.Checked)
        Assert.Equal({False, True, True}, {cp.chkPhone.Checked, cp.chkEmail.Checked, cp.chkMeeting.Checked})
        ' The root has no details: selecting it clears the form.
        cp.tvcp.SelectedNode = cp.tvcp.Nodes(0)
        Assert.Equal("", cp.txtStakeholder.Text)
        Assert.True(cp.rbDaily.Checked)
    End Sub

    <Fact>
    Public Sub TeamSavedOfflineComesBackWithItsDetails()
        Dim f = OfflineProject()
        Dim dir = jaltavan.App.gtxt_ProjectPath
        Dim rc = Team(f)
        Assert.False(rc.btUserList.Enabled Or rc.btRetreiveRole.Enabled)
        rc.mnuNew.PerformClick()
        Dim ann = AddMember(rc, rc.tvProjectTeam.Nodes(0), "ann")
        rc.txtRole.Text = "Analyst"
        rc.txtTelephone.Text = "(852) 2345-6789"
        rc.rbParttime.Checked = True
        rc.txtSkills.Text = "SQL"
        Messages(Sub() Click(rc.btAdd))
        ' A member added under another member reports to that member.
        rc.tvProjectTeam.SelectedNode = ann
        rc.mnuAdd.PerformClick()
        Assert.Equal("ann", rc.txtReport.Text)
        rc.tvProjectTeam.SelectedNode = ann.Nodes(0)
        rc.txtName.Text = "carl"
        rc.txtemail.Text = "carl@example.com"
        Messages(Sub() Click(rc.btAdd))
        SaveAll(f)
        Assert.True(File.Exists(Path.Combine(dir, "P1_rc.xml")))

        Dim g = OfflineProject(True)
        rc = Team(g)
        Assert.Equal("Project Team(ann(carl))", Outline(rc.tvProjectTeam.Nodes))
        rc.tvProjectTeam.SelectedNode = rc.tvProjectTeam.Nodes(0).Nodes(0)
        Assert.Equal({"ann", "Analyst", "ann@example.com", "(852) 2345-6789", "SQL"},
                     {rc.txtName.Text, rc.txtRole.Text, rc.txtemail.Text, rc.txtTelephone.Text, rc.txtSkills.Text})
        Assert.True(rc.rbParttime.Checked)
        rc.tvProjectTeam.SelectedNode = rc.tvProjectTeam.Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal({"carl", "ann"}, {rc.txtName.Text, rc.txtReport.Text})
        Assert.True(rc.rbFullTime.Checked)
        ' The first Add after opening: the new member reports to carl.
        rc.mnuAdd.PerformClick()
        Assert.Contains("[Report]carl[/Report]", CStr(rc.tvProjectTeam.SelectedNode.Nodes(0).Tag))
    End Sub

    <Fact>
    Public Sub AddRefusesABadUserNameOrEmail()
        Dim f = OfflineProject()
        Dim cp = CommPlan(f)
        cp.NewToolStripMenuItem.PerformClick()
        Dim node = AddStakeholder(cp, cp.tvcp.Nodes(0), "ann")
        cp.txtStakeholder.Text = "a[b"
        Assert.Equal({Res("InvalidUserName")}, Messages(Sub() Click(cp.btAdd)))
        cp.txtStakeholder.Text = "bob"
        cp.txtemail.Text = "bob.example.com"
        Assert.Equal({Res("InvalidEmailAddress")}, Messages(Sub() Click(cp.btAdd)))
        Assert.Equal("ann", node.Text)
        Assert.Contains("[Stakeholder]ann[/Stakeholder]", CStr(node.Tag))

        ' As in the plan, Add with no member selected (the empty tree) does nothing.
        Dim rc = Team(f)
        rc.txtName.Text = "bob"
        rc.txtemail.Text = "bob@example.com"
        Assert.Empty(Messages(Sub() Click(rc.btAdd)))
        Assert.Equal("", Outline(rc.tvProjectTeam.Nodes))
        rc.mnuNew.PerformClick()
        Dim member = AddMember(rc, rc.tvProjectTeam.Nodes(0), "ann")
        rc.txtName.Text = ""
        Assert.Equal({Res("InvalidUserName")}, Messages(Sub() Click(rc.btAdd)))
        Assert.Equal("ann", member.Text)
        rc.txtName.Text = "bob"
        rc.txtemail.Text = "bob@"
        Assert.Equal({Res("InvalidEmailAddress")}, Messages(Sub() Click(rc.btAdd)))
        Assert.Equal("ann", member.Text)
        Assert.Contains("[email]ann@example.com[/email]", CStr(member.Tag))
    End Sub

    <Fact>
    Public Sub TreeMenusAndDragAndDropReshapeBothTrees()
        Dim f = OfflineProject()
        Dim cp = CommPlan(f)
        cp.NewToolStripMenuItem.PerformClick()
        cp.NewToolStripMenuItem.PerformClick()
        Dim root = cp.tvcp.Nodes(0)
        Dim ann = AddStakeholder(cp, root, "ann")
        Dim bob = AddStakeholder(cp, ann, "bob")
        Dim carl = AddStakeholder(cp, root, "carl")
        Dim dan = AddStakeholder(cp, root, "dan")
        Assert.Equal(DragDropEffects.Move, Drag(cp.tvcp, carl, bob))
        Assert.Equal("Stakeholder List(ann(bob(carl)),dan)", Outline(cp.tvcp.Nodes))
        ' Not into its own subtree; onto empty space it becomes a second root.
        Assert.Equal(DragDropEffects.None, Drag(cp.tvcp, ann, carl))
        Assert.Equal(DragDropEffects.Move, Drag(cp.tvcp, dan, Nothing))
        Assert.Equal("Stakeholder List(ann(bob(carl))),dan", Outline(cp.tvcp.Nodes))
        cp.tvcp.SelectedNode = bob
        cp.DeleteStakeholderToolStripMenuItem.PerformClick()
        Assert.Equal("Stakeholder List(ann),dan", Outline(cp.tvcp.Nodes))

        Dim rc = Team(f)
        rc.mnuNew.PerformClick()
        rc.mnuNew.PerformClick()
        Dim lead = AddMember(rc, rc.tvProjectTeam.Nodes(0), "lead")
        Dim dev = AddMember(rc, lead, "dev")
        Dim qa = AddMember(rc, rc.tvProjectTeam.Nodes(0), "qa")
        Assert.Equal(DragDropEffects.Move, Drag(rc.tvProjectTeam, qa, dev))
        Assert.Equal(DragDropEffects.None, Drag(rc.tvProjectTeam, lead, qa))
        Assert.Equal("Project Team(lead(dev(qa)))", Outline(rc.tvProjectTeam.Nodes))
        Assert.Equal(DragDropEffects.Move, Drag(rc.tvProjectTeam, dev, Nothing))
        Assert.Equal("Project Team(lead),dev(qa)", Outline(rc.tvProjectTeam.Nodes))
        rc.tvProjectTeam.SelectedNode = lead
        rc.mnuDelete.PerformClick()
        Assert.Equal("Project Team,dev(qa)", Outline(rc.tvProjectTeam.Nodes))
    End Sub

    <Fact>
    Public Sub ClickOnStakeholderShowsItsBalloonHelp()
        Dim f = OfflineProject()
        Dim cp = CommPlan(f)
        Click(cp.txtStakeholder)
        Dim balloon = Application.OpenForms.OfType(Of Balloon.NET.BalloonHelp).Single(Function(b) b.Visible)
        Try
            Assert.Equal({Res("Stakeholder"), Res("StakeholderDesc")}, {balloon.Caption, balloon.Content})
        Finally
            balloon.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RetrieveLoadsTheChosenFileInPlaceOfTheTree()
        Dim f = OfflineProject()
        Dim cp = CommPlan(f)
        cp.NewToolStripMenuItem.PerformClick()
        AddStakeholder(cp, cp.tvcp.Nodes(0), "ann")
        Dim rc = Team(f)
        rc.mnuNew.PerformClick()
        AddMember(rc, rc.tvProjectTeam.Nodes(0), "bob")
        SaveAll(f)
        AddStakeholder(cp, cp.tvcp.Nodes(0), "zed")
        AddMember(rc, rc.tvProjectTeam.Nodes(0), "zed")

        For Each c In {New With {.Strip = cp.tsCP, .Item = cp.tsRetrieve, .Name = "P1_cp.xml"},
                       New With {.Strip = rc.tsRC, .Item = rc.tsRetrieve, .Name = "P1_rc.xml"}}
            AnswerFileDialog(c.Name)
            Assert.Empty(Messages(Sub() Tool(c.Strip, c.Item)))
        Next
        Assert.Equal("Stakeholder List(ann)", Outline(cp.tvcp.Nodes))
        Assert.Equal("Project Team(bob)", Outline(rc.tvProjectTeam.Nodes))
    End Sub

    <Fact>
    Public Sub PreviewPrintsTheTree()
        Dim f = OfflineProject()
        Dim cp = CommPlan(f)
        Dim rc = Team(f)
        For Each c In {New With {.Strip = cp.tsCP, .Item = cp.tsPreview, .Tree = cp.tvcp},
                       New With {.Strip = rc.tsRC, .Item = rc.tsPreview, .Tree = rc.tvProjectTeam}}
            Dim pages() As Bitmap = Nothing, printed As Object = Nothing
            Assert.Empty(Messages(Sub() pages = PrintFormPages(Sub() Tool(c.Strip, c.Item), printed)))
            Assert.Same(c.Tree, printed)
            Assert.Single(pages)
        Next
    End Sub

    <Fact>
    Public Sub GettersGiveTheSummaryCountsAndTheWbsPersonList()
        Dim f = OfflineProject()
        ' Every node but one root counts as a stakeholder, a second root included.
        Dim tv = f.Ctlprojectcp1.tvcp
        tv.Nodes.Add("Stakeholder List").Nodes.Add("ann").Nodes.Add("bob")
        tv.Nodes(0).Nodes.Add("carl")
        tv.Nodes.Add("dan")
        Assert.Equal(4, f.Ctlprojectcp1.GetStakeholder())
        ' The team is every node after the root, parents before children.
        Dim team = f.Uctlprojectrc2.tvProjectTeam
        team.Nodes.Add("Project Team").Nodes.Add("lead").Nodes.Add("dev")
        team.Nodes(0).Nodes.Add("qa")

        CallPrivate(f, "SelectedKnowledgeArea", "Work Breakdown Structure", 0)
        Assert.Equal({"lead", "dev", "qa"}, f.Uctlprojectwbsm1.lbPerson.Items.Cast(Of String).ToArray())
        CallPrivate(f, "SelectedKnowledgeArea", "Summary", 0)
        Dim rows = f.UCtlProjectsummary2.lvProjectStatus.Items.Cast(Of ListViewItem)
        Assert.Equal("3", rows.Single(Function(r) r.Text = "No. of team members").SubItems(1).Text)
        Assert.Equal("4", rows.Single(Function(r) r.Text = "No. of Stakeholders").SubItems(1).Text)

        ' Empty trees count nothing.
        tv.Nodes.Clear()
        team.Nodes.Clear()
        Assert.Equal(0, f.Ctlprojectcp1.GetStakeholder())
        Dim list() As String = Nothing, n As Integer = 0
        f.Uctlprojectrc2.GetPersonInfo(list, n)
        Assert.Equal(0, n)
    End Sub

    ' ---- Online ----

    <Fact>
    Public Sub OnlineSaveUploadsUnderTheLockAndDownloadBringsBackTheServerCopy()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "P2")
            Dim cp = CommPlan(f)
            cp.NewToolStripMenuItem.PerformClick()
            AddStakeholder(cp, cp.tvcp.Nodes(0), "ann")
            Dim rc = Team(f)
            rc.mnuNew.PerformClick()
            AddMember(rc, rc.tvProjectTeam.Nodes(0), "bob")
            Assert.DoesNotContain(Res("UnableSaveCP"), SaveAll(f))
            Assert.Contains("<Text>ann</Text>", ServerFile(server, "P2", "_cp.xml"))
            Assert.Contains("<Text>bob</Text>", ServerFile(server, "P2", "_rc.xml"))
            ' Both locks are given back after the upload.
            Dim data = File.ReadAllText(Path.Combine(server.DataDir, "data.xml"))
            Assert.DoesNotContain("table=""cp""", data)
            Assert.DoesNotContain("table=""rc""", data)

            ' Another user's copies on the server replace the local files and trees.
            For Each ext In {"_cp.xml", "_rc.xml"}
                Dim file = Path.Combine(server.DataDir, "projects", "P2", "P2" & ext)
                IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("<Text>ann</Text>", "<Text>zoe</Text>").Replace("<Text>bob</Text>", "<Text>yan</Text>"))
            Next
            Assert.Empty(Messages(Sub()
                                      Tool(cp.tsCP, cp.tsDownload)
                                      Tool(rc.tsRC, rc.tsDownload)
                                  End Sub))
            Assert.Equal("Stakeholder List(zoe)", Outline(cp.tvcp.Nodes))
            Assert.Equal("Project Team(yan)", Outline(rc.tvProjectTeam.Nodes))
            Assert.Contains("zoe", File.ReadAllText(Path.Combine(jaltavan.App.gtxt_ProjectPath, "P2_cp.xml")))
            Assert.Empty(Directory.GetFiles(Path.Combine(server.DataDir, "Uploads")))
        End Using
    End Sub

    <Fact>
    Public Sub OnlineSaveIsRefusedUnderAnotherUsersLockOrWithoutTheRightToCreate()
        Using server As New ServerStandIn()
            Dim f = OnlineProject(server, "P3")
            ServerCall(server, "LockRecord", "pid=P3&login=bob&table=cp&lock=1")
            ServerCall(server, "LockRecord", "pid=P3&login=bob&table=rc&lock=1")
            Dim cp = CommPlan(f)
            cp.NewToolStripMenuItem.PerformClick()
            AddStakeholder(cp, cp.tvcp.Nodes(0), "ann")
            Dim rc = Team(f)
            rc.mnuNew.PerformClick()
            Dim msgs = SaveAll(f)
            Assert.Contains(Res("CPRecordLock"), msgs)
            Assert.Contains(Res("RCRecordLock"), msgs)
            Assert.DoesNotContain("ann", ServerFile(server, "P3", "_cp.xml"))

            ' On a new machine the files are created on the server only with the create right
            ' (fourth of the area's four): Team's is withheld here (row 9), not the plan's (row 10).
            Dim acl As Char() = New String("1"c, 60).ToCharArray()
            acl(8 * 4 + 3) = "0"c
            ServerCall(server, "Role", "Action=1&role=Member&ACL=" & New String(acl))
            ServerCall(server, "CreateUser", "Action=1&userid=eve&password=pw&role=Member")
            Dim g = OnlineProject(server, "P3", "eve", False)
            cp = CommPlan(g)
            cp.NewToolStripMenuItem.PerformClick()
            AddStakeholder(cp, cp.tvcp.Nodes(0), "eve")
            Team(g)
            msgs = SaveAll(g)
            Assert.Contains(Res("NoRightSaveRC"), msgs)
            Assert.DoesNotContain(Res("NoRightSaveCP"), msgs)
            Assert.Contains("<Text>eve</Text>", ServerFile(server, "P3", "_cp.xml"))
        End Using
    End Sub

    <Fact>
    Public Sub PickUserAndRoleFromTheServer()
        Using server As New ServerStandIn()
            ServerCall(server, "CreateUser", "Action=1&userid=bob&password=x&role=Admin&firstname=Bob&surname=Lee&company=Acme&department=IT&title=PM&email=bob%40acme.com&telephone=(852)%202345-6789&mobileno=(852)%209876-5432")
            ServerCall(server, "Role", "Action=1&role=Tester&ACL=1")
            Dim f = OnlineProject(server, "P4")
            Dim pick = Sub(role As Boolean, btn As Control)
                           If role Then
                               WhenShown(Of jaltavan.frmSelectRole)(Sub(d)
                                                                        d.lvRole.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Tester").Selected = True
                                                                        d.btOK.PerformClick()
                                                                    End Sub)
                           Else
                               WhenShown(Of jaltavan.frmSelectUser)(Sub(d)
                                                                        d.lvUser.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "bob").Selected = True
                                                                        d.btOK.PerformClick()
                                                                    End Sub)
                           End If
                           Assert.Empty(Messages(Sub() Click(btn)))
                       End Sub
            Dim cp = CommPlan(f)
            pick(False, cp.btUserList)
            Assert.Equal({"bob", "Bob", "Lee", "Acme", "IT", "PM", "bob@acme.com", "(852) 2345-6789", "(852) 9876-5432"},
                         {cp.txtStakeholder.Text, cp.txtFirstName.Text, cp.txtLastName.Text, cp.txtCompany.Text, cp.txtDepartment.Text,
                          cp.txtTitle.Text, cp.txtemail.Text, cp.txtOfficeNo.Text, cp.txtMobileNo.Text})
            Dim rc = Team(f)
            pick(False, rc.btUserList)
            pick(True, rc.btRetreiveRole)
            Assert.Equal({"bob", "bob@acme.com", "(852) 2345-6789", "Tester"}, {rc.txtName.Text, rc.txtemail.Text, rc.txtTelephone.Text, rc.txtRole.Text})
        End Using
    End Sub

End Class
