' Runs the main window's project lifecycle and menus: creating, opening, closing and saving a
' project, exiting with a prompt about unsaved work, logging out, and switching language
' resources. Opening or creating a project pushes the shared globals (project ID, path, login,
' mode, server address, resources) into ten knowledge-area panels, along with each panel's row of
' the access-rights table, and then calls their init. Saving calls each panel's SaveData in turn.
' Access rights come from a server role query and fill the form's szAccessRights table, which
' InitalControl copies into the panels, so the table must be filled before InitalControl for a
' panel to see it. Create, open and save reset dLastModifiedTime, which ExitCheck reads to decide
' whether to ask about saving.
Imports kpmslib
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls.OutlookBar
Imports Xceed.SmartUI.Controls.PathSelector
Imports Xceed.SmartUI.Controls.ButtonBar
Imports Xceed.SmartUI.Controls.ContextMenu
Imports Xceed.SmartUI.Controls.Ribbon
Imports Xceed.SmartUI.Controls
Imports System.Windows.Forms
Imports System.Xml
Imports JALTAVANControl
Imports JALTAVANControl.project
Imports FlexCel.Core
Imports FlexCel.Pdf
Imports FlexCel.Render
Imports System.Drawing
Imports System.Drawing.Printing
Imports MinimizeToTray
Imports System.Drawing.Drawing2D

Imports Balloon.NET
Imports IrisSkin2
Imports jaltavan.SkinControls
Imports System.Reflection
Imports System.Resources

Partial Public Class frmMainForm
    ''' <summary>
    ''' Asks the server for the current role's access-control string and unpacks it into
    ''' szAccessRights, a 15-by-4 table indexed from 1. An HTTP failure shows the returned message,
    ''' and a parse or indexing error goes to SendPCInfo. The Boolean result is left at its default
    ''' on every path, and the callers in this file ignore it.
    ''' </summary>
    Private Function GetAccessRight() As Boolean
        Dim xmlDoc As System.Xml.XmlDocument
        Dim xmlNode As System.Xml.XmlNodeList
        Dim szMsg As String
        ' k walks the ACL string across both loops and is never reset, so row i, column j reads
        ' character (i - 1) * 4 + (j - 1). For example, row 2, column 3 reads index 6.
        Dim k As Integer
        Try
            Dim szArr() As String, pszArr() As String
            Dim web1 As New System.Net.WebClient
            Dim i As Integer, j As Integer

            ' Action 4, with an empty criteria plus the project, login and role, tells the "Role"
            ' page which role's rights to return.
            web1.QueryString.Add("Action", 4)
            web1.QueryString.Add("criteria", "")
            web1.QueryString.Add("pid", gtxt_ProjectID)
            web1.QueryString.Add("login", gtxt_userid)
            web1.QueryString.Add("role", gtxt_ProjectRole)
            ' On success FireHTTP leaves the response body in szMsg, which is then parsed as XML.
            ' On failure szMsg carries the text shown to the user.
            If FireHTTP(web1, gtxt_httpsite, "Role", szMsg) = False Then
                MessageBox.Show(szMsg)
                Exit Function
            End If
            xmlDoc = CreateXmlDocument()
            xmlDoc.LoadXml(szMsg)
            ' Only the ACL attribute of the first roleTable element is used below.
            xmlNode = xmlDoc.SelectNodes("/roleRoot/roleTable")
            szArr = GetAttributeArray(xmlNode, "role")
            pszArr = GetAttributeArray(xmlNode, "ACL")

            ' The loops need 60 characters in that ACL string. A shorter one makes Substring throw
            ' partway through, so the earlier cells are updated and the later ones keep their old
            ' values.
            For i = 1 To 15
                For j = 1 To 4
                    szAccessRights(i, j) = pszArr(0).Substring(k, 1)
                    k = k + 1
                Next
            Next
        Catch ex As Exception
            ' Errors here go to SendPCInfo with bConnected rather than to a message box.
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' szAction picks the dialog's mode. In this file the Add items pass "1", the Update items "2"
    ''' and the Delete items "3", for both frmUser and frmRole.
    ''' </summary>
    Private Sub AddUserToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddUserToolStripMenuItem.Click
        Dim frmUser As New frmUser

        frmUser.szAction = "1"
        frmUser.ShowDialog(Me)
    End Sub

    Private Sub AddRoleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddRoleToolStripMenuItem.Click
        Dim frmRole As New frmRole

        frmRole.szAction = "1"
        frmRole.ShowDialog(Me)
    End Sub
    Private Sub UpdateRoleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateRoleToolStripMenuItem.Click
        Dim frmRole As New frmRole

        frmRole.szAction = "2"
        frmRole.ShowDialog(Me)
    End Sub

    Private Sub DeleteRoleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteRoleToolStripMenuItem.Click
        Dim frmRole As New frmRole

        frmRole.szAction = "3"
        frmRole.ShowDialog(Me)
    End Sub

    Private Sub UpdateUserToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateUserToolStripMenuItem.Click
        Dim frmUser As New frmUser

        frmUser.szAction = "2"
        frmUser.ShowDialog(Me)
    End Sub

    Private Sub DeleteUserToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteUserToolStripMenuItem.Click
        Dim frmUser As New frmUser

        frmUser.szAction = "3"
        frmUser.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Acts only in Online mode. It tells the server, through the CreateUser page with Action 2 and
    ''' logged set to 0, that this user has logged out. The mode turns Offline only when that call
    ''' succeeds; on failure a localized message is shown and the mode stays Online.
    ''' </summary>
    Private Sub LogoutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogoutToolStripMenuItem.Click
        Dim szMsg As String


        If gtxt_CurrentMode = "Online" Then
            Dim web1 As New System.Net.WebClient

            web1.QueryString.Add("Action", 2)
            web1.QueryString.Add("userid", gTxt_userid)
            web1.QueryString.Add("logged", "0")
            If FireHTTP(web1, gtxt_httpsite, "CreateUser", szMsg) = False Then
                MessageBox.Show(g_res.GetString("LogoutUnSuccess", g_culture1))
                Exit Sub
            End If

            gtxt_CurrentMode = "Offline"

        End If
    End Sub

    ''' <summary>
    ''' Exit goes through ExitCheck so that an open project can be offered a save first.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ExitCheck()
    End Sub

    ''' <summary>
    ''' The mnu user, role and knowledge-area handlers in this file carry no Handles clause, so they
    ''' run only if they are attached with AddHandler.
    ''' </summary>
    Private Sub mnuAddUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmUser As New frmUser

        frmUser.szAction = "1"
        frmUser.ShowDialog(Me)
    End Sub

    Private Sub mnuUpdateUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmUser As New frmUser

        frmUser.szAction = "2"
        frmUser.ShowDialog(Me)
    End Sub

    Private Sub mnuDeleteUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmUser As New frmUser

        frmUser.szAction = "3"
        frmUser.ShowDialog(Me)
    End Sub


    Private Sub mnuAddRole_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmRole As New frmRole

        frmRole.szAction = "1"
        frmRole.ShowDialog(Me)

    End Sub

    Private Sub mnuUpdateRole_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmRole As New frmRole

        frmRole.szAction = "2"
        frmRole.ShowDialog(Me)

    End Sub

    Private Sub mnuDeleteRole_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmRole As New frmRole

        frmRole.szAction = "3"
        frmRole.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Each handler passes a knowledge-area name that must match the text SelectedKnowledgeArea
    ''' expects. This group passes 0 as the second argument.
    ''' </summary>
    Private Sub mnuSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Summary", 0)
    End Sub

    Private Sub mnuProjectCharter_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Project Charter", 0)
    End Sub

    Private Sub mnuSOW_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Scope of Work", 0)
    End Sub


    Private Sub mnuWBS_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Work Breakdown Structure", 0)
    End Sub

    Private Sub mnuChart_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Chart", 0)
    End Sub

    Private Sub mnuCost_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Cost", 0)
    End Sub


    Private Sub mnuRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Risk", 0)
    End Sub


    Private Sub mnuChangecontrol_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Change Control", 0)
    End Sub


    Private Sub mnuTeam_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Team", 0)
    End Sub

    Private Sub mnuCommunicationPlan_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Communication Plan", 0)
    End Sub

    Private Sub mnuClosure_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Closure Administration", 0)
    End Sub


    ''' <summary>
    ''' These use the same names as the group above but pass 1 as the second argument.
    ''' </summary>
    Private Sub mnuSummary1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Summary", 1)
    End Sub

    Private Sub mnuProjectCharter1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Project Charter", 1)
    End Sub

    Private Sub mnuSOW1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Scope of Work", 1)
    End Sub


    Private Sub mnuWBS1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Work Breakdown Structure", 1)
    End Sub

    Private Sub mnuChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Chart", 1)
    End Sub

    Private Sub mnuCost1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Cost", 1)
    End Sub


    Private Sub mnuRisk1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Risk", 1)
    End Sub


    Private Sub mnuChangeControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Change Control", 1)
    End Sub


    Private Sub mnuTeam1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Team", 1)
    End Sub

    Private Sub mnuCommunicationPlan1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Communication Plan", 1)
    End Sub

    Private Sub mnuClosure1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedKnowledgeArea("Closure Administration", 1)
    End Sub

    ''' <summary>
    ''' Maps the language name to a resource base name in this assembly, then reloads g_res and the
    ''' window title. A name that matches no Case exactly keeps the English base name set first, so
    ''' the caller's text must match these strings character for character.
    ''' </summary>
    Private Sub AdjustCulture(ByVal szCountry As String)

        g_resFile = "jaltavan.jaltavan"
        Select Case szCountry
            Case "English"
                g_resFile = "jaltavan.jaltavan"
            Case "Traditional Chinese"
                g_resFile = "jaltavan.jaltavan-hk"
            Case "Simplied Chinese"
                g_resFile = "jaltavan.jaltavan-cn"
        End Select
        Try
            ' ResourceManager loads nothing until GetString, so a missing resource set surfaces on
            ' the next line. Its exception goes to SendPCInfo, by which point g_res already refers
            ' to the new manager.
            g_res = New System.Resources.ResourceManager(g_resFile, Me.GetType().Assembly)
            gtxt_Title = g_res.GetString("title", g_culture1)
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub

    Private Sub AboutJALTAVANToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutJALTAVANToolStripMenuItem.Click
        Dim frmAbout As New jaltavanAboutBox1

        frmAbout.Show()

    End Sub

    Private Sub OnlineHelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OnlineHelpToolStripMenuItem.Click
        ' Process.Start with a web address hands it to the shell, which opens it in the default
        ' browser.
        System.Diagnostics.Process.Start("www.vendor-site.example")

    End Sub

    Private Sub TechnicalSupportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TechnicalSupportToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor-site.example/FAQ.html")
    End Sub

    ''' <summary>
    ''' Turns the window's WM_CLOSE message into a minimize, so the close box never closes the form.
    ''' The Exit menu item ends the application through ExitCheck instead.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_CLOSE Then
            ' Deal with the WM_CLOSE message here.
            Me.WindowState = FormWindowState.Minimized
        Else
            MyBase.WndProc(m)        ' Call the default windows proc
        End If
    End Sub

    ''' <summary>
    ''' On each tick, re-shows the taskbar notifier with the selected knowledge area, or with a
    ''' welcome line when none is selected. The colors and click options are reapplied every time.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim szInfo As String

        If szSelectedKA = "" Then
            szInfo = "Welcome to LanleRen 2009"
        Else
            szInfo = szSelectedKA
        End If
        With Me.taskbarNotifier3
            .NormalTitleColor = Color.Black
            .HoverTitleColor = Color.Black
            .NormalContentColor = Color.Yellow
            .HoverContentColor = Color.White
            .CloseButtonClickEnabled = True
            .TitleClickEnabled = True
            .TextClickEnabled = True
            .DrawTextFocusRect = True
            .KeepVisibleOnMouseOver = True
            .ReShowOnMouseOver = True
            .Show("LanleRen", szInfo, 500, 3000, 500)
        End With

    End Sub

    ''' <summary>
    ''' Clicking the notifier's text opens the help file from a path relative to the current
    ''' directory. It shows the table of contents when no knowledge area is selected and otherwise
    ''' searches for the area's name.
    ''' </summary>
    Private Sub Notifier_TextClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles taskbarNotifier3.TextClick
        Dim obj As TaskBarNotifier = CType(sender, TaskBarNotifier)

        ' This check keeps the handler from reacting to any notifier other than taskbarNotifier3.
        If obj.Equals(Me.taskbarNotifier3) Then
            If szSelectedKA = "" Then
                Help.ShowHelp(Me, "Help\LanleRen.chm", HelpNavigator.TableOfContents)
                Exit Sub
            End If
            Help.ShowHelp(Me, "Help\LanleRen.chm", HelpNavigator.Find, szSelectedKA)

        End If
    End Sub

    ''' <summary>
    ''' Clicking the notifier's title opens the product web site through the shell.
    ''' </summary>
    Private Sub Notifier_TitleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles taskbarNotifier3.TitleClick
        Dim obj As TaskBarNotifier = CType(sender, TaskBarNotifier)

        If obj.Equals(Me.taskbarNotifier3) Then
            System.Diagnostics.Process.Start("www.vendor-site.example")
        End If
    End Sub

    ''' <summary>
    ''' Shows a fresh balloon tip next to ctl with the given caption and text. The previous balloon
    ''' is disposed only after its Disposed handler is unhooked, so that disposal does not itself
    ''' run RecreateBalloon. RecreateBalloon is then called once directly and must leave a new
    ''' instance in balloonHelp, which the following lines configure.
    ''' </summary>
    Private Sub displayHelp(ByVal ctl As System.Windows.Forms.Control, ByVal szCaption As String, ByVal szContent As String)
        If Not Me.balloonHelp Is Nothing Then
            RemoveHandler Me.balloonHelp.Disposed, AddressOf Me.RecreateBalloon
            Me.balloonHelp.Dispose()
        End If
        Me.RecreateBalloon(Me, EventArgs.Empty)

        Me.balloonHelp.ShowCloseButton = True
        Me.balloonHelp.EnableTimeout = True
        Me.balloonHelp.CloseOnDeactivate = True
        Me.balloonHelp.Icon = SystemIcons.Information

        Me.balloonHelp.Caption = szCaption
        Me.balloonHelp.Content = szContent


        ' Takes the balloon out of the skin engine's handling before it is shown.
        Me.SkinEngine1.RemoveForm(Me.balloonHelp, True)

        Me.balloonHelp.ShowBalloon(ctl)

    End Sub

    Private Sub mnuCreateProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateProject.Click

        CreateProject()

    End Sub
    Private Sub mnuOpenProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenProject.Click

        OpenProject()

    End Sub

    Private Sub mnuCloseProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseProject.Click
        CloseProject()

    End Sub

    Private Sub mnuSaveProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveProject.Click
        SaveProject()
    End Sub

    ''' <summary>
    ''' Runs the create dialog. Only when a new project ID results does it enable the project UI,
    ''' set all eleven refresh flags, select the Project Charter area, bind the panels through
    ''' InitalControl and save straight away.
    ''' </summary>
    Private Sub CreateProject()
        Dim frmCreateProject As New frmCreateProject
        ' Holds the ID from before the dialog for the comparison below.
        Dim szProjectID As String = gtxt_ProjectID

        frmCreateProject.ShowDialog()
        ' The dialog sets gtxt_ProjectID to the new project's ID only when it created one; Cancel
        ' leaves the open (or closed) project's ID and a failure empties it, and then nothing is
        ' enabled or saved.
        If gtxt_ProjectID <> "" And gtxt_ProjectID <> szProjectID Then
            XpPanel1.Enabled = True
            tsKA.Enabled = True
            tsSaveAll.Enabled = True
            mnuSaveProject.Enabled = True
            CurrentProjectMenu.Enabled = True
            ' The first child of the tree's root shows the project ID.
            Me.tvProject1.Nodes(0).Nodes(0).Text = gtxt_ProjectID.Trim
            tvProject1.ExpandAll()
            ' Flags 0 through 10 are set together here and in OpenProject; keep both lists the
            ' same when adding an index.
            blRefresh(0) = True
            blRefresh(1) = True
            blRefresh(2) = True
            blRefresh(3) = True
            blRefresh(4) = True
            blRefresh(5) = True
            blRefresh(6) = True
            blRefresh(7) = True
            blRefresh(8) = True
            blRefresh(9) = True
            blRefresh(10) = True

            SelectedKnowledgeArea("Project Charter", 0)

            InitalControl()
            ' Resetting the timestamp means ExitCheck will not prompt within ten seconds of
            ' creation.
            dLastModifiedTime = Now
            SaveProject()
        End If
    End Sub

    ''' <summary>
    ''' Runs the project picker with blReport False. If the picker is not cancelled, the project UI
    ''' is enabled and the panels are bound to the chosen project. If it is cancelled while an ID is
    ''' still set, only gtxt_ProjectPath is rebuilt from the picker's data directory. The online
    ''' section after that runs in both cases.
    ''' </summary>
    Private Sub OpenProject()
        Dim frmSelectProject As New frmSelectProject
        Dim szPath As String
        Dim szMsg As String

        frmSelectProject.blReport = False
        frmSelectProject.ShowDialog()

        If frmSelectProject.blCancel = False Then
            XpPanel1.Enabled = True
            Me.tvProject1.Nodes(0).Nodes(0).Text = gtxt_ProjectID.Trim
            tsKA.Enabled = True
            tsSaveAll.Enabled = True
            mnuSaveProject.Enabled = True
            tvProject1.ExpandAll()
            blRefresh(0) = True
            blRefresh(1) = True
            blRefresh(2) = True
            blRefresh(3) = True
            blRefresh(4) = True
            blRefresh(5) = True
            blRefresh(6) = True
            blRefresh(7) = True
            blRefresh(8) = True
            blRefresh(9) = True
            blRefresh(10) = True

            ' Here InitalControl runs before SelectedKnowledgeArea, the reverse of the order in
            ' CreateProject.
            InitalControl()

            SelectedKnowledgeArea("Project Charter", 0)
            dLastModifiedTime = Now
            CurrentProjectMenu.Enabled = True

        Else
            If gtxt_ProjectID <> "" Then
                ' For example, a data directory of C:\Data and an ID of P1 give C:\Data\P1.
                gtxt_ProjectPath = frmSelectProject.szDataDirectory & "\" & gtxt_ProjectID
            End If
        End If

        ' In Online mode the document index is also bound to the project and the server, and then
        ' the rights table is refreshed.
        If gtxt_CurrentMode = "Online" Then
            XpPanel2.Enabled = True
            tsDocument.Enabled = True

            ' The document index gets the same globals as the knowledge-area panels, and its init
            ' runs only after all of them are set.
            Me.UctlDocumentIndex1.szProjectID = gtxt_ProjectID.Trim
            Me.tvDocument.Nodes(0).Text = Me.UctlDocumentIndex1.szProjectID
            UctlDocumentIndex1.szDocPath = gtxt_ProjectPath
            UctlDocumentIndex1.szLoginID = gtxt_userid
            UctlDocumentIndex1.szCurrentMode = gtxt_CurrentMode
            UctlDocumentIndex1.szHttpPath = gtxt_httpsite

            UctlDocumentIndex1.res = g_res
            UctlDocumentIndex1.resFile = g_resFile
            UctlDocumentIndex1.culture1 = g_culture1

            UctlDocumentIndex1.init()
            ' This fetch comes after InitalControl above, so the rights it fetches reach
            ' szAccessRights but not the copies the panels took in this call.
            If Not gtxt_ProjectRole Is Nothing Then
                GetAccessRight()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Disables the project panel, toolbar and menu and clears the selected area. gtxt_ProjectID
    ''' keeps its value, which CreateProject later compares with the dialog's result.
    ''' </summary>
    Private Sub CloseProject()

        XpPanel1.Enabled = False
        tsKA.Enabled = False
        tsSaveAll.Enabled = False
        mnuSaveProject.Enabled = False

        SelectedKnowledgeArea("", 0)

        CurrentProjectMenu.Enabled = False
    End Sub

    ''' <summary>
    ''' Pushes the shared globals into each of the ten knowledge-area panels, sets each panel's
    ''' blRefresh, copies its row of szAccessRights (columns 1 to 4 into indices 0 to 3) and calls
    ''' init last. Rows used: 2 Uctlprojectcharter2, 3 Uctlprojectsow2, 4 Uctlprojectwbsm1, 5
    ''' UctlProjectChart1, 6 Uctlprojectcost2, 7 UCtlProjectRisk2, 8 Uctlprojectcontrol2, 9
    ''' Uctlprojectrc2, 10 Ctlprojectcp1, 11 Uctlprojectlesson2. Rows 1 and 12 to 15 are not read
    ''' here.
    ''' </summary>
    Private Sub InitalControl()

        ' The wait cursor covers all ten init calls and is restored after the last one.
        Cursor.Current = Cursors.WaitCursor

        ' Trim drops surrounding spaces from the ID and the path before the panel gets them.
        Ctlprojectcp1.szProjectID = gtxt_ProjectID.Trim
        Ctlprojectcp1.szDocPath = gtxt_ProjectPath.Trim
        Ctlprojectcp1.szLoginID = gtxt_userid
        Ctlprojectcp1.szCurrentMode = gtxt_CurrentMode
        Ctlprojectcp1.szHttpPath = gtxt_httpsite
        Ctlprojectcp1.res = g_res
        Ctlprojectcp1.resFile = g_resFile
        Ctlprojectcp1.culture1 = g_culture1
        Ctlprojectcp1.blRefresh = True
        ' Each panel also gets its row of the rights (as SelectedKnowledgeArea gives it), which
        ' its online save checks even when the panel has not been shown.
        Ctlprojectcp1.szAccessRights(0) = szAccessRights(10, 1)
        Ctlprojectcp1.szAccessRights(1) = szAccessRights(10, 2)
        Ctlprojectcp1.szAccessRights(2) = szAccessRights(10, 3)
        Ctlprojectcp1.szAccessRights(3) = szAccessRights(10, 4)
        Ctlprojectcp1.init()

        UctlProjectChart1.szProjectID = gtxt_ProjectID.Trim
        UctlProjectChart1.szDocPath = gtxt_ProjectPath.Trim
        UctlProjectChart1.szLoginID = gtxt_userid
        UctlProjectChart1.szCurrentMode = gtxt_CurrentMode
        UctlProjectChart1.szHttpPath = gtxt_httpsite
        UctlProjectChart1.res = g_res
        UctlProjectChart1.resFile = g_resFile
        UctlProjectChart1.culture1 = g_culture1
        UctlProjectChart1.blRefresh = True

        UctlProjectChart1.szAccessRights(0) = szAccessRights(5, 1)
        UctlProjectChart1.szAccessRights(1) = szAccessRights(5, 2)
        UctlProjectChart1.szAccessRights(2) = szAccessRights(5, 3)
        UctlProjectChart1.szAccessRights(3) = szAccessRights(5, 4)
        UctlProjectChart1.init()

        Uctlprojectcharter2.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectcharter2.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectcharter2.szLoginID = gtxt_userid
        Uctlprojectcharter2.szCurrentMode = gtxt_CurrentMode
        Uctlprojectcharter2.szHttpPath = gtxt_httpsite
        Uctlprojectcharter2.res = g_res
        Uctlprojectcharter2.resFile = g_resFile
        Uctlprojectcharter2.culture1 = g_culture1
        Uctlprojectcharter2.blRefresh = True

        Uctlprojectcharter2.szAccessRights(0) = szAccessRights(2, 1)
        Uctlprojectcharter2.szAccessRights(1) = szAccessRights(2, 2)
        Uctlprojectcharter2.szAccessRights(2) = szAccessRights(2, 3)
        Uctlprojectcharter2.szAccessRights(3) = szAccessRights(2, 4)
        Uctlprojectcharter2.init()

        Uctlprojectcontrol2.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectcontrol2.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectcontrol2.szLoginID = gtxt_userid
        Uctlprojectcontrol2.szCurrentMode = gtxt_CurrentMode
        Uctlprojectcontrol2.szHttpPath = gtxt_httpsite
        Uctlprojectcontrol2.res = g_res
        Uctlprojectcontrol2.resFile = g_resFile
        Uctlprojectcontrol2.culture1 = g_culture1
        Uctlprojectcontrol2.blRefresh = True

        Uctlprojectcontrol2.szAccessRights(0) = szAccessRights(8, 1)
        Uctlprojectcontrol2.szAccessRights(1) = szAccessRights(8, 2)
        Uctlprojectcontrol2.szAccessRights(2) = szAccessRights(8, 3)
        Uctlprojectcontrol2.szAccessRights(3) = szAccessRights(8, 4)
        Uctlprojectcontrol2.init()

        UCtlProjectRisk2.szProjectID = gtxt_ProjectID.Trim
        UCtlProjectRisk2.szDocPath = gtxt_ProjectPath.Trim
        UCtlProjectRisk2.szLoginID = gtxt_userid
        UCtlProjectRisk2.szCurrentMode = gtxt_CurrentMode
        UCtlProjectRisk2.szHttpPath = gtxt_httpsite
        UCtlProjectRisk2.res = g_res
        UCtlProjectRisk2.resFile = g_resFile
        UCtlProjectRisk2.culture1 = g_culture1
        UCtlProjectRisk2.blRefresh = True

        UCtlProjectRisk2.szAccessRights(0) = szAccessRights(7, 1)
        UCtlProjectRisk2.szAccessRights(1) = szAccessRights(7, 2)
        UCtlProjectRisk2.szAccessRights(2) = szAccessRights(7, 3)
        UCtlProjectRisk2.szAccessRights(3) = szAccessRights(7, 4)
        UCtlProjectRisk2.init()

        Uctlprojectcost2.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectcost2.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectcost2.szLoginID = gtxt_userid
        Uctlprojectcost2.szCurrentMode = gtxt_CurrentMode
        Uctlprojectcost2.szHttpPath = gtxt_httpsite
        Uctlprojectcost2.res = g_res
        Uctlprojectcost2.resFile = g_resFile
        Uctlprojectcost2.culture1 = g_culture1
        Uctlprojectcost2.blRefresh = True

        Uctlprojectcost2.szAccessRights(0) = szAccessRights(6, 1)
        Uctlprojectcost2.szAccessRights(1) = szAccessRights(6, 2)
        Uctlprojectcost2.szAccessRights(2) = szAccessRights(6, 3)
        Uctlprojectcost2.szAccessRights(3) = szAccessRights(6, 4)
        Uctlprojectcost2.init()

        Uctlprojectlesson2.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectlesson2.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectlesson2.szLoginID = gtxt_userid
        Uctlprojectlesson2.szCurrentMode = gtxt_CurrentMode
        Uctlprojectlesson2.szHttpPath = gtxt_httpsite
        Uctlprojectlesson2.res = g_res
        Uctlprojectlesson2.resFile = g_resFile
        Uctlprojectlesson2.culture1 = g_culture1
        Uctlprojectlesson2.blRefresh = True

        Uctlprojectlesson2.szAccessRights(0) = szAccessRights(11, 1)
        Uctlprojectlesson2.szAccessRights(1) = szAccessRights(11, 2)
        Uctlprojectlesson2.szAccessRights(2) = szAccessRights(11, 3)
        Uctlprojectlesson2.szAccessRights(3) = szAccessRights(11, 4)
        Uctlprojectlesson2.init()

        Uctlprojectrc2.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectrc2.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectrc2.szLoginID = gtxt_userid
        Uctlprojectrc2.szCurrentMode = gtxt_CurrentMode
        Uctlprojectrc2.szHttpPath = gtxt_httpsite
        Uctlprojectrc2.res = g_res
        Uctlprojectrc2.resFile = g_resFile
        Uctlprojectrc2.culture1 = g_culture1
        Uctlprojectrc2.blRefresh = True

        Uctlprojectrc2.szAccessRights(0) = szAccessRights(9, 1)
        Uctlprojectrc2.szAccessRights(1) = szAccessRights(9, 2)
        Uctlprojectrc2.szAccessRights(2) = szAccessRights(9, 3)
        Uctlprojectrc2.szAccessRights(3) = szAccessRights(9, 4)
        Uctlprojectrc2.init()

        Uctlprojectsow2.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectsow2.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectsow2.szLoginID = gtxt_userid
        Uctlprojectsow2.szCurrentMode = gtxt_CurrentMode
        Uctlprojectsow2.szHttpPath = gtxt_httpsite
        Uctlprojectsow2.res = g_res
        Uctlprojectsow2.resFile = g_resFile
        Uctlprojectsow2.culture1 = g_culture1
        Uctlprojectsow2.blRefresh = True

        Uctlprojectsow2.szAccessRights(0) = szAccessRights(3, 1)
        Uctlprojectsow2.szAccessRights(1) = szAccessRights(3, 2)
        Uctlprojectsow2.szAccessRights(2) = szAccessRights(3, 3)
        Uctlprojectsow2.szAccessRights(3) = szAccessRights(3, 4)
        Uctlprojectsow2.init()

        Uctlprojectwbsm1.szProjectID = gtxt_ProjectID.Trim
        Uctlprojectwbsm1.szDocPath = gtxt_ProjectPath.Trim
        Uctlprojectwbsm1.szLoginID = gtxt_userid
        Uctlprojectwbsm1.szCurrentMode = gtxt_CurrentMode
        Uctlprojectwbsm1.szHttpPath = gtxt_httpsite
        Uctlprojectwbsm1.res = g_res
        Uctlprojectwbsm1.resFile = g_resFile
        Uctlprojectwbsm1.culture1 = g_culture1
        Uctlprojectwbsm1.blRefresh = True

        Uctlprojectwbsm1.szAccessRights(0) = szAccessRights(4, 1)
        Uctlprojectwbsm1.szAccessRights(1) = szAccessRights(4, 2)
        Uctlprojectwbsm1.szAccessRights(2) = szAccessRights(4, 3)
        Uctlprojectwbsm1.szAccessRights(3) = szAccessRights(4, 4)
        Uctlprojectwbsm1.init()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves every panel in a fixed order. dLastModifiedTime is set before the first save, so even
    ''' a failed save restarts ExitCheck's ten-second window. An exception in one panel skips the
    ''' panels after it and is reported through SendPCInfo.
    ''' </summary>
    Private Sub SaveProject()
        Dim pszMsg As String
        Dim psLabel As String
        Dim szArr() As String

        Try
            dLastModifiedTime = Now
            Ctlprojectcp1.SaveData()
            UctlProjectChart1.SaveData()
            Uctlprojectcharter2.SaveData()
            Uctlprojectcontrol2.SaveData()
            Uctlprojectcost2.SaveData()
            Uctlprojectlesson2.SaveData()
            Uctlprojectrc2.SaveData()
            UCtlProjectRisk2.SaveData()
            Uctlprojectsow2.SaveData()
            Uctlprojectwbsm1.SaveData()

        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Asks about saving only when a project is open (XpPanel1 enabled) and at least ten seconds
    ''' have passed since dLastModifiedTime. Yes saves and then exits, No exits without saving, and
    ''' Cancel returns and keeps the application running.
    ''' </summary>
    Private Sub ExitCheck()
        Dim pResult As System.Windows.Forms.DialogResult
        Dim nSecondsSinceChange As Long
        Dim pszPMBUfile As String
        Dim Restore As System.Windows.Forms.Shortcut
        Dim pszMsg As String
        Dim szArr() As String

        If XpPanel1.Enabled = True Then
            ' DateDiff in seconds counts the second boundaries crossed. For example, exiting five
            ' seconds after a save skips the prompt, while exiting fifteen seconds after shows it.
            nSecondsSinceChange = DateDiff(DateInterval.Second, dLastModifiedTime, Now)
            If nSecondsSinceChange >= 10 Then

                pszMsg = g_res.GetString("QuitSaveMessage", g_culture1)

                pResult = MessageBox.Show(pszMsg, gtxt_ProjectID, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question)

                If pResult = System.Windows.Forms.DialogResult.Yes Then
                    SaveProject()
                ElseIf pResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
        End If
        ' Reached on Yes, on No, and whenever no prompt was needed.
        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's position in tsMain, so adding, removing or reordering
    ''' toolbar items changes which case runs. Positions 5, 6, 10 and 11 do nothing.
    ''' </summary>
    Private Sub tsMain_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsMain.ItemClicked
        Dim index As Integer

        index = Me.tsMain.Items.IndexOf(e.ClickedItem)

        Try
            Select Case index
                Case 0
                    'create project

                    CreateProject()

                Case 1
                    OpenProject()

                Case 2
                    CloseProject()

                Case 3
                    SaveProject()

                Case 4

                    ' The role from the logon dialog is stored even when the logon fails.
                    Dim frmLogonForm As New frmLogonForm

                    frmLogonForm.ShowDialog()
                    gtxt_ProjectRole = frmLogonForm.szRole
                    ' An online success enables search, enables change request, analysis and
                    ' timesheet only as their flags allow, enables all user and role menu items,
                    ' and then loads the rights for the role. Any other outcome disables the
                    ' document, change request, search, timesheet and data mining controls and the
                    ' Add user and Add role items.
                    If gtxt_CurrentMode = "Online" And frmLogonForm.blSuccess = True Then
                        XpPanel4.Enabled = True
                        Me.llSearch.Enabled = True
                        Me.tsSearch.Enabled = True

                        If blChangeRequest = True Then
                            ' XpPanel3 is enabled by either the change-request flag or the
                            ' task-list flag.
                            XpPanel3.Enabled = True
                            tsChangeRequest.Enabled = True
                            Me.llChangeRequest.Enabled = True
                        Else
                            Me.llChangeRequest.Enabled = False
                        End If
                        If blAnalysis = True Then

                            Me.llMining.Enabled = True
                            Me.tsDataMining.Enabled = True
                        Else
                            Me.llMining.Enabled = False
                        End If
                        If blTaskList = True Then
                            XpPanel3.Enabled = True
                            tsTimesheet.Enabled = True
                            Me.llTimesheet.Enabled = True
                        Else
                            Me.llTimesheet.Enabled = False
                        End If
                        mnuUUser.Enabled = True
                        mnuURole.Enabled = True
                        AddUserToolStripMenuItem.Enabled = True
                        AddRoleToolStripMenuItem.Enabled = True
                        UpdateUserToolStripMenuItem.Enabled = True
                        UpdateRoleToolStripMenuItem.Enabled = True
                        DeleteUserToolStripMenuItem.Enabled = True
                        DeleteRoleToolStripMenuItem.Enabled = True
                        If Not gtxt_ProjectRole Is Nothing Then
                            GetAccessRight()
                        End If
                    Else
                        XpPanel2.Enabled = False
                        XpPanel3.Enabled = False
                        XpPanel4.Enabled = False
                        tsChangeRequest.Enabled = False
                        tsDataMining.Enabled = False
                        tsDocument.Enabled = False
                        tsSearch.Enabled = False
                        tsTimesheet.Enabled = False
                        AddUserToolStripMenuItem.Enabled = False
                        AddRoleToolStripMenuItem.Enabled = False

                    End If

                Case 5

                Case 6

                Case 7

                    MessageBox.Show("change request")

                Case 8

                    MessageBox.Show("timesheet")

                Case 9

                    Dim frmSearch As New frmSearch

                    frmSearch.ShowDialog()

                Case 10

                Case 11


                Case 12

                    Me.XpPanelGroup1.MovePanel(3, 0)

                Case 13
                    ' Toggles the panel group between hidden (width 0) and a width of 243.
                    If XpPanelGroup1.Width = 0 Then
                        XpPanelGroup1.Width = 243
                    Else
                        XpPanelGroup1.Width = 0
                    End If
            End Select
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' These are the menu-bar knowledge-area items: the mnuK items pass 0 and the mnuD items pass
    ''' 1, matching the unwired handler groups above.
    ''' </summary>
    Private Sub mnuKSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKSummary.Click
        SelectedKnowledgeArea("Summary", 0)
    End Sub

    Private Sub mnuKProjectCharter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKProjectCharter.Click
        SelectedKnowledgeArea("Project Charter", 0)
    End Sub

    Private Sub mnuKSOW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKSOW.Click
        SelectedKnowledgeArea("Scope of Work", 0)
    End Sub


    Private Sub mnuKWBS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKWBS.Click
        SelectedKnowledgeArea("Work Breakdown Structure", 0)
    End Sub

    Private Sub mnuKChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKChart.Click
        SelectedKnowledgeArea("Chart", 0)
    End Sub

    Private Sub mnuKCost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKCost.Click
        SelectedKnowledgeArea("Cost", 0)
    End Sub


    Private Sub mnuKRisk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKRisk.Click
        SelectedKnowledgeArea("Risk", 0)
    End Sub

    Private Sub mnuKChangeControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKChangeControl.Click
        SelectedKnowledgeArea("Change Control", 0)
    End Sub


    Private Sub mnuKTeam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKTeam.Click
        SelectedKnowledgeArea("Team", 0)
    End Sub

    Private Sub mnuKCP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKCP.Click
        SelectedKnowledgeArea("Communication Plan", 0)
    End Sub

    Private Sub mnuKClosure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKClosure.Click
        SelectedKnowledgeArea("Closure Administration", 0)
    End Sub

    Private Sub mnuDSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDSummary.Click
        SelectedKnowledgeArea("Summary", 1)
    End Sub

    Private Sub mnuDProjectCharter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDProjectCharter.Click
        SelectedKnowledgeArea("Project Charter", 1)
    End Sub

End Class
