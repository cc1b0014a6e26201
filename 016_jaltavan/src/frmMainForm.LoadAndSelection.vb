' Starts up the main form and switches which project panel is shown. On load it reads the
' language, license, site address and skin settings from the local-machine registry, sets the
' culture and the analysis, task-list and change-request flags from the decrypted license,
' disables features for offline mode or loads access rights, applies the skin, and shows a welcome
' notifier and an ad browser once a connection check passes. Both tree views' AfterSelect handlers
' match the node text against fixed names and pass it to SelectedKnowledgeArea. That method hides
' all panels, gives one user control its row of the shared szAccessRights table and its blRefresh
' flag, and shows it through SetKnowledgeArea.
Imports System.Text
Imports jaltavan.App
Imports System.ComponentModel
Imports System.Resources
Imports System.Globalization

Partial Public Class frmMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, one region after another. A failure in the first region shows
    ''' a message and ends the application, and Exit Sub there skips the later regions. Failures in
    ''' the later regions go to SendPCInfo and loading continues.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

#Region "Setup Language based on the setting in the registry"
        ' After every RegValue call, a non-empty cZero is treated as a failed read of that
        ' registry value.
        Dim regValue As String, regExpDate As DateTime, szLicense As String
        Dim errMsg As String, szSkin As String
        Dim cZero As String

        Try
            ' An empty Language value falls back to English, so AdjustCulture always receives a
            ' name.
            regValue = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                     "SOFTWARE\RealProject", "Language", cZero)

            If cZero <> "" Then
                'Unable to read Language entry from the registry
            End If
            If regValue = "" Then
                regValue = "English"
            End If

            ' g_culture1 is set before AdjustCulture runs, and every message lookup below passes
            ' g_culture1 to g_res.GetString.
            kpmslib.g_culture1 = CultureInfo.CurrentCulture
            AdjustCulture(regValue)
            Me.Text = jaltavan.App.gtxt_Title

            'From the Registration Form
            szLicense = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                         "SOFTWARE\RealProject", "License", cZero)
            ' Without a readable License value the user sees InstallationProblem. Exit Sub is
            ' still needed because Application.Exit returns to this handler instead of stopping
            ' it.
            If cZero <> "" Then
                MessageBox.Show(kpmslib.g_res.GetString("InstallationProblem", kpmslib.g_culture1))
                Application.Exit()
                Exit Sub
            End If
            Dim szLicCode As String
            szLicCode = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                         "SOFTWARE\RealProject", "License", cZero)

            ' Decryption and the feature checks run only when this second read of License
            ' succeeded. Otherwise the three feature flags keep whatever values they already had.
            If cZero = "" Then
                szLicense = kpmslib.DecryptText("realproject", szLicCode, True, 4)

                'check if <N>, if yes popup the registration form
                If szLicense.Substring(0, 1) = "<" And szLicense.Substring(2, 1) = ">" Then
                    ' Reached only when the decrypted text has "<" at index 0 and ">" at index 2.
                    ' Substring throws on text shorter than three characters, and the outer Catch
                    ' turns that into the installation message and exit.
                    Dim colType As Object
                    colType = kpmslib.RetrieveXMLString("R", szLicense, "<", ">")

                    ' A value of "N" for "R" opens the registration dialog. ShowDialog blocks
                    ' until it closes, and its blQuit flag then decides whether the application
                    ' exits.
                    If colType = "N" Then
                        Dim RegistrationForm As New RegistrationForm
                        RegistrationForm.lblExpiryDateStr.Text = String.Format("{0:d}", regExpDate)
                        RegistrationForm.ShowDialog()

                        If RegistrationForm.blQuit = True Then
                            Application.Exit()
                            Exit Sub
                        End If
                    End If
                    'check analysis access
                    Dim colanalysis As Object
                    ' Each feature flag is True only when its tag holds exactly "Y". Any other
                    ' value, including an empty one, gives False.
                    colanalysis = kpmslib.RetrieveXMLString("analysis", szLicense, "<", ">")
                    If colanalysis = "Y" Then
                        blAnalysis = True
                    Else
                        blAnalysis = False
                    End If

                    'check tasklist access
                    Dim coltasklist As Object
                    coltasklist = kpmslib.RetrieveXMLString("tasklist", szLicense, "<", ">")
                    If coltasklist = "Y" Then
                        blTaskList = True
                    Else
                        blTaskList = False
                    End If

                    Dim colchangerequest As Object
                    colchangerequest = kpmslib.RetrieveXMLString("changerequest", szLicense, "<", ">")

                    If colchangerequest = "Y" Then
                        blChangeRequest = True
                    Else
                        blChangeRequest = False
                    End If

                End If
            End If

            ' A failed URL read only warns, and startup goes on. gtxt_httpsite is later handed to
            ' the summary control in SetKnowledgeArea.
            kpmslib.gtxt_httpsite = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                     "SOFTWARE\RealProject", "URL", cZero)
            If cZero <> "" Then
                MessageBox.Show(kpmslib.g_res.GetString("UnableReadRegistry", kpmslib.g_culture1))
            End If

            ' A failed Skin read is ignored. An empty szSkin leaves the skin engine's current file
            ' in place in the Set Skin region.
            szSkin = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                     "SOFTWARE\RealProject", "Skin", cZero)
            If cZero <> "" Then
                'Unable to read Skin entry from the registry
            End If

        Catch ex As Exception
            ' Any exception in this region, from the registry, decryption or Substring, is
            ' reported as an installation problem and ends the application.
            MessageBox.Show(kpmslib.g_res.GetString("InstallationProblem", kpmslib.g_culture1))
            Application.Exit()
            Exit Sub
        End Try
#End Region

#Region "Set the accessibility"
        Try
            'Get the project id and access of a user by the last project opened
            gtxt_ProjectID = ""
            ' The form starts with an empty project id and with the project panel, the
            ' knowledge-area button and the save commands disabled.
            XpPanel1.Enabled = False
            tsKA.Enabled = False
            tsSaveAll.Enabled = False
            mnuSaveProject.Enabled = False
            dLastModifiedTime = Now

            ' Offline mode collapses and disables panels 2 to 4 and turns off the change request,
            ' data mining, document, search and timesheet tools, the user and role menus and the
            ' current-project menu. Otherwise access rights are loaded only when a project role is
            ' already set.
            If gtxt_CurrentMode = "Offline" Then

                XpPanel2.PanelState = UIComponents.XPPanelState.Collapse
                XpPanel2.Enabled = False
                XpPanel3.PanelState = UIComponents.XPPanelState.Collapse
                XpPanel3.Enabled = False
                XpPanel4.PanelState = UIComponents.XPPanelState.Collapse
                XpPanel4.Enabled = False

                tsChangeRequest.Enabled = False
                tsDataMining.Enabled = False
                tsDocument.Enabled = False
                tsSearch.Enabled = False
                tsTimesheet.Enabled = False

                mnuUUser.Enabled = False
                mnuURole.Enabled = False

                AddUserToolStripMenuItem.Enabled = False
                AddRoleToolStripMenuItem.Enabled = False
                UpdateUserToolStripMenuItem.Enabled = False
                UpdateRoleToolStripMenuItem.Enabled = False
                DeleteUserToolStripMenuItem.Enabled = False
                DeleteRoleToolStripMenuItem.Enabled = False

                CurrentProjectMenu.Enabled = False

            Else
                If Not gtxt_ProjectRole Is Nothing Then
                    GetAccessRight()
                End If
            End If
        Catch f As Exception
            ' bConnected is passed here before this handler's connection check has run, since that
            ' check comes later in the ad region.
            SendPCInfo(bConnected, f.ToString)
        End Try
#End Region

#Region "Set Skin"
        ' The skin engine is activated and Timer1 started whether or not a skin file was
        ' configured.
        If szSkin <> "" Then SkinEngine1.SkinFile = szSkin
        SkinEngine1.Active = True
        Timer1.Enabled = True
        SkinEngine1.BuiltIn = False
        SkinEngine1.SkinAllForm = True
        SkinEngine1.SkinDialogs = True
        SkinEngine1.SkinScrollBar = False
#End Region

#Region "loading the ad"

        Try
            ' The notifier's colours, click behaviour and hover behaviour are set before Show, so
            ' the first display already uses them.
            With taskbarNotifier3
                ' Customize taskbarNotifier
                ' - change color
                .NormalTitleColor = Color.Black
                .HoverTitleColor = Color.Black
                .NormalContentColor = Color.Yellow
                .HoverContentColor = Color.White

                ' - enable or disable click
                .CloseButtonClickEnabled = True
                .TitleClickEnabled = True
                .TextClickEnabled = True
                ' - set the focus rectangle flag
                .DrawTextFocusRect = True
                .KeepVisibleOnMouseOver = True
                .ReShowOnMouseOver = True

                .Show("Real Project 2009", "Welcome to Real Project 2009", 500, 3000, 500)

            End With

            ' Only a successful connection check sets bConnected to True and fills the form with
            ' the browser. The flag is then copied into every control shown by SetKnowledgeArea
            ' and passed to SendPCInfo.
            If kpmslib.IsConnectionAvailable("http://www.vendor-home.example") Then
                bConnected = True
                wbAds.Dock = DockStyle.Fill
                wbAds.Visible = True
                wbAds.Navigate("www.vendor-home.example")

                ' DoEvents lets pending window messages, such as the browser's first paint, run
                ' before the load handler returns.
                Application.DoEvents()
            End If

        Catch f As Exception
            SendPCInfo(bConnected, f.ToString)
        End Try
#End Region
    End Sub

    ''' <summary>
    ''' Ignores selections while the form is 27 pixels tall or shorter. Node text must equal one of
    ''' twelve knowledge-area names, and any other node does nothing.
    ''' </summary>
    Private Sub tvProject1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvProject1.AfterSelect

        Try
            'Check treeview status
            If Me.Height > 27 Then
                Dim strSelNodeText As String
                strSelNodeText = tvProject1.SelectedNode.Text

                'Check the last selected node
                'If previous knowledge area is changed, refresh
                If strSelNodeText = "Summary" Or _
                    strSelNodeText = "Scope of Work" Or _
                    strSelNodeText = "Work Breakdown Structure" Or _
                    strSelNodeText = "Budget" Or _
                    strSelNodeText = "Chart" Or _
                    strSelNodeText = "Risk" Or _
                    strSelNodeText = "Change Control" Or _
                    strSelNodeText = "Project Charter" Or _
                    strSelNodeText = "Team" Or _
                    strSelNodeText = "Communication Plan" Or _
                    strSelNodeText = "Cost" Or _
                    strSelNodeText = "Closure Administration" Then

                    ' No document flag is passed, so intDoc defaults to 0 and a knowledge-area
                    ' control is shown rather than the document index.
                    SelectedKnowledgeArea(strSelNodeText)
                End If
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hides every knowledge-area control, the document index and the ad browser. This way the next
    ''' SetKnowledgeArea leaves exactly one panel visible.
    ''' </summary>
    Private Sub DeActivateControl()
        Uctlprojectcharter2.Visible = False
        Uctlprojectcontrol2.Visible = False
        Uctlprojectcost2.Visible = False
        Uctlprojectlesson2.Visible = False
        Uctlprojectrc2.Visible = False
        Uctlprojectsow2.Visible = False
        UCtlProjectsummary2.Visible = False
        UCtlProjectRisk2.Visible = False
        UctlProjectChart1.Visible = False
        Ctlprojectcp1.Visible = False
        UctlDocumentIndex1.Visible = False
        Uctlprojectwbsm1.Visible = False
        wbAds.Visible = False

    End Sub


    ''' <summary>
    ''' szAccessRights has one row per area: 1 Summary, 2 Charter, 3 Scope, 4 WBS, 5 Chart, 6
    ''' Budget/Cost, 7 Risk, 8 Change Control, 9 Team, 10 Communication, 11 Closure and 12 the
    ''' document index. Its columns 1 to 4 go into the control's indexes 0 to 3. For example, "Risk"
    ''' copies row 7 into UCtlProjectRisk2, passes blRefresh(6), then clears it.
    ''' </summary>
    Public Sub SelectedKnowledgeArea(ByVal szKA As String, Optional ByVal intDoc As Integer = 0)
        'Setting up accessibility to each user control

        szSelectedKA = szKA
        ' Everything is hidden first, so an unmatched name or an intDoc other than 0 or 1 leaves
        ' no panel visible.
        DeActivateControl()

        If intDoc = 0 Then
            Select Case szSelectedKA
                Case "Summary"
                    UCtlProjectsummary2.szAccessRights(0) = szAccessRights(1, 1)
                    UCtlProjectsummary2.szAccessRights(1) = szAccessRights(1, 2)
                    UCtlProjectsummary2.szAccessRights(2) = szAccessRights(1, 3)
                    UCtlProjectsummary2.szAccessRights(3) = szAccessRights(1, 4)
                    UCtlProjectsummary2.blRefresh = blRefresh(0)
                    ' The summary is built from the current state of the other controls: charter
                    ' approval, change-control and issue counts, scope, stakeholder, team and risk
                    ' numbers, task counts, closure state and schedule details.
                    UCtlProjectsummary2.szProjectcharter = Uctlprojectcharter2.GetApproval
                    ' GetControl, GetIssues and GetTaskInfo add to the counts they are given.
                    UCtlProjectsummary2.nControlOpen = 0
                    UCtlProjectsummary2.nControlClose = 0
                    UCtlProjectsummary2.nControlResolve = 0
                    UCtlProjectsummary2.nControlPending = 0
                    UCtlProjectsummary2.nControlOther = 0
                    UCtlProjectsummary2.nIssueApprove = 0
                    UCtlProjectsummary2.nIssueDisapprove = 0
                    UCtlProjectsummary2.nIssueDefer = 0
                    UCtlProjectsummary2.nIssueAdditionalInfo = 0
                    UCtlProjectsummary2.nIssueOther = 0
                    UCtlProjectsummary2.nUnstartedTask = 0
                    UCtlProjectsummary2.nStartedTask = 0
                    UCtlProjectsummary2.nCompletedTask = 0
                    Uctlprojectcontrol2.GetControl(UCtlProjectsummary2.nControlOpen, UCtlProjectsummary2.nControlClose, UCtlProjectsummary2.nControlResolve, UCtlProjectsummary2.nControlPending, UCtlProjectsummary2.nControlOther)
                    UctlProjectChart1.GetIssues(UCtlProjectsummary2.nIssueApprove, UCtlProjectsummary2.nIssueDisapprove, UCtlProjectsummary2.nIssueDefer, UCtlProjectsummary2.nIssueAdditionalInfo, UCtlProjectsummary2.nIssueOther)
                    UCtlProjectsummary2.nSOW = Uctlprojectsow2.GetSOW
                    UCtlProjectsummary2.nStakeholder = Ctlprojectcp1.GetStakeholder
                    ' Nothing is passed for the person list here, so only the team count is read
                    ' back.
                    Uctlprojectrc2.GetPersonInfo(Nothing, UCtlProjectsummary2.nTeam)
                    UCtlProjectsummary2.nRisk = UCtlProjectRisk2.GetRiskNo
                    UctlProjectChart1.GetTaskInfo(UCtlProjectsummary2.nUnstartedTask, UCtlProjectsummary2.nStartedTask, UCtlProjectsummary2.nCompletedTask)
                    UCtlProjectsummary2.bProjectClose = Uctlprojectlesson2.GetProjectClose
                    UctlProjectChart1.GetProjectDetails(UCtlProjectsummary2.szPercentage, UCtlProjectsummary2.szEstimatedDelay, UCtlProjectsummary2.szStatus, UCtlProjectsummary2.szStart, UCtlProjectsummary2.szFinish, UCtlProjectsummary2.szRemainingWork, UCtlProjectsummary2.szTotalCost, UCtlProjectsummary2.szBudget, UCtlProjectsummary2.szActualStart, UCtlProjectsummary2.szActualFinish)
                    SetKnowledgeArea(UCtlProjectsummary2)
                    ' The refresh flag is cleared after the control has been shown, so a pending
                    ' refresh is passed on only once.
                    blRefresh(0) = False
                Case "Project Charter"

                    Uctlprojectcharter2.szAccessRights(0) = szAccessRights(2, 1)
                    Uctlprojectcharter2.szAccessRights(1) = szAccessRights(2, 2)
                    Uctlprojectcharter2.szAccessRights(2) = szAccessRights(2, 3)
                    Uctlprojectcharter2.szAccessRights(3) = szAccessRights(2, 4)
                    Uctlprojectcharter2.blRefresh = blRefresh(1)
                    SetKnowledgeArea(Uctlprojectcharter2)

                    blRefresh(1) = False
                Case "Scope of Work"

                    Uctlprojectsow2.szAccessRights(0) = szAccessRights(3, 1)
                    Uctlprojectsow2.szAccessRights(1) = szAccessRights(3, 2)
                    Uctlprojectsow2.szAccessRights(2) = szAccessRights(3, 3)
                    Uctlprojectsow2.szAccessRights(3) = szAccessRights(3, 4)
                    Uctlprojectsow2.blRefresh = blRefresh(2)
                    SetKnowledgeArea(Uctlprojectsow2)

                    blRefresh(2) = False
                Case "Work Breakdown Structure"

                    Uctlprojectwbsm1.szAccessRights(0) = szAccessRights(4, 1)
                    Uctlprojectwbsm1.szAccessRights(1) = szAccessRights(4, 2)
                    Uctlprojectwbsm1.szAccessRights(2) = szAccessRights(4, 3)
                    Uctlprojectwbsm1.szAccessRights(3) = szAccessRights(4, 4)
                    Uctlprojectwbsm1.blRefresh = blRefresh(3)
                    ' The WBS control receives the person list and count from the team control
                    ' before GetPerson uses them.
                    Uctlprojectrc2.GetPersonInfo(Uctlprojectwbsm1.szPerson, Uctlprojectwbsm1.nPerson)
                    Uctlprojectwbsm1.GetPerson()
                    SetKnowledgeArea(Uctlprojectwbsm1)

                    blRefresh(3) = False
                Case "Chart"

                    UctlProjectChart1.szAccessRights(0) = szAccessRights(5, 1)
                    UctlProjectChart1.szAccessRights(1) = szAccessRights(5, 2)
                    UctlProjectChart1.szAccessRights(2) = szAccessRights(5, 3)
                    UctlProjectChart1.szAccessRights(3) = szAccessRights(5, 4)
                    UctlProjectChart1.blRefresh = blRefresh(4)
                    ' The chart control takes the WBS control's temporary file path, linking the
                    ' chart to the current breakdown.
                    UctlProjectChart1.szTmpWBSFile = Uctlprojectwbsm1.szTmpFile
                    SetKnowledgeArea(UctlProjectChart1)

                    blRefresh(4) = False
                ' Budget and Cost share the cost control, access row 6 and blRefresh(5).
                Case "Budget", "Cost"

                    Uctlprojectcost2.szAccessRights(0) = szAccessRights(6, 1)
                    Uctlprojectcost2.szAccessRights(1) = szAccessRights(6, 2)
                    Uctlprojectcost2.szAccessRights(2) = szAccessRights(6, 3)
                    Uctlprojectcost2.szAccessRights(3) = szAccessRights(6, 4)
                    Uctlprojectcost2.blRefresh = blRefresh(5)
                    ' The risk control's total is set on the cost control before its GetRiskTotal
                    ' runs.
                    Uctlprojectcost2.dRiskTotal = UCtlProjectRisk2.GetRiskTotal
                    Uctlprojectcost2.GetRiskTotal()
                    SetKnowledgeArea(Uctlprojectcost2)

                    blRefresh(5) = False
                Case "Risk"

                    UCtlProjectRisk2.szAccessRights(0) = szAccessRights(7, 1)
                    UCtlProjectRisk2.szAccessRights(1) = szAccessRights(7, 2)
                    UCtlProjectRisk2.szAccessRights(2) = szAccessRights(7, 3)
                    UCtlProjectRisk2.szAccessRights(3) = szAccessRights(7, 4)
                    UCtlProjectRisk2.blRefresh = blRefresh(6)
                    SetKnowledgeArea(UCtlProjectRisk2)

                    blRefresh(6) = False
                Case "Change Control"

                    Uctlprojectcontrol2.szAccessRights(0) = szAccessRights(8, 1)
                    Uctlprojectcontrol2.szAccessRights(1) = szAccessRights(8, 2)
                    Uctlprojectcontrol2.szAccessRights(2) = szAccessRights(8, 3)
                    Uctlprojectcontrol2.szAccessRights(3) = szAccessRights(8, 4)
                    Uctlprojectcontrol2.blRefresh = blRefresh(7)
                    SetKnowledgeArea(Uctlprojectcontrol2)

                    blRefresh(7) = False
                Case "Team"

                    'No refresh for team
                    Uctlprojectrc2.szAccessRights(0) = szAccessRights(9, 1)
                    Uctlprojectrc2.szAccessRights(1) = szAccessRights(9, 2)
                    Uctlprojectrc2.szAccessRights(2) = szAccessRights(9, 3)
                    Uctlprojectrc2.szAccessRights(3) = szAccessRights(9, 4)
                    Uctlprojectrc2.blRefresh = blRefresh(8)
                    SetKnowledgeArea(Uctlprojectrc2)

                    blRefresh(8) = False
                Case "Communication Plan"

                    Ctlprojectcp1.szAccessRights(0) = szAccessRights(10, 1)
                    Ctlprojectcp1.szAccessRights(1) = szAccessRights(10, 2)
                    Ctlprojectcp1.szAccessRights(2) = szAccessRights(10, 3)
                    Ctlprojectcp1.szAccessRights(3) = szAccessRights(10, 4)
                    Ctlprojectcp1.blRefresh = blRefresh(9)
                    SetKnowledgeArea(Ctlprojectcp1)

                    blRefresh(9) = False
                Case "Closure Administration"

                    Uctlprojectlesson2.szAccessRights(0) = szAccessRights(11, 1)
                    Uctlprojectlesson2.szAccessRights(1) = szAccessRights(11, 2)
                    Uctlprojectlesson2.szAccessRights(2) = szAccessRights(11, 3)
                    Uctlprojectlesson2.szAccessRights(3) = szAccessRights(11, 4)
                    Uctlprojectlesson2.blRefresh = blRefresh(10)
                    SetKnowledgeArea(Uctlprojectlesson2)

                    blRefresh(10) = False
                ' An unknown name shows nothing, because DeActivateControl has already hidden
                ' every panel.
                Case Else
            End Select

        ElseIf intDoc = 1 Then

            ' The document index takes the selected name, including "Others", as its category. It
            ' uses access row 12 and has no refresh flag.
            UctlDocumentIndex1.szCategory = szSelectedKA
            UctlDocumentIndex1.szAccessRights(0) = szAccessRights(12, 1)
            UctlDocumentIndex1.szAccessRights(1) = szAccessRights(12, 2)
            UctlDocumentIndex1.szAccessRights(2) = szAccessRights(12, 3)
            UctlDocumentIndex1.szAccessRights(3) = szAccessRights(12, 4)
            SetKnowledgeArea(UctlDocumentIndex1)

        End If
    End Sub

    ''' <summary>
    ''' Works late-bound on Object, so a control lacking any member used here raises a runtime
    ''' exception, which is reported through SendPCInfo. For example, a szAccessRights(0) of "0"
    ''' shows the control docked but disabled.
    ''' </summary>
    Private Sub SetKnowledgeArea(ByRef UctlObject As Object)

        'set visible to true
        Try

            UctlObject.Visible = True
            UctlObject.bConnected = bConnected
            UctlObject.Dock = DockStyle.Fill
            If UctlObject.szAccessRights(0) = "0" Then
                UctlObject.Enabled = False
            Else
                UctlObject.Enabled = True
            End If

            ' Only a control whose ToString returns exactly this type name receives the project,
            ' path, login, mode, site, resource and culture values and then has init called.
            If UctlObject.ToString = "jaltavan.Summary.uCtlProjectsummary" Then
                ' populate all the project info into controls
                UctlObject.szProjectID = gtxt_ProjectID.Trim
                UctlObject.szDocPath = gtxt_ProjectPath.Trim
                UctlObject.szLoginID = gtxt_userid
                UctlObject.szCurrentMode = gtxt_CurrentMode
                UctlObject.szHttpPath = gtxt_httpsite
                UctlObject.res = g_res
                UctlObject.resfile = g_resFile
                UctlObject.culture1 = g_culture1

                UctlObject.init()
            End If
        Catch f As Exception
            SendPCInfo(bConnected, f.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same height check and name filter as the project tree, plus "Others". It passes intDoc 1 so
    ''' the document index opens for that category.
    ''' </summary>
    Private Sub tvDocument_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDocument.AfterSelect
        Try
            'Check treeview status
            If Me.Height > 27 Then

                Dim strSelNodeText As String
                strSelNodeText = tvDocument.SelectedNode.Text

                'Check the last selected node
                'If previous knowledge area is changed, refresh
                If strSelNodeText = "Summary" Or _
                    strSelNodeText = "Scope of Work" Or _
                    strSelNodeText = "Work Breakdown Structure" Or _
                    strSelNodeText = "Budget" Or _
                    strSelNodeText = "Chart" Or _
                    strSelNodeText = "Risk" Or _
                    strSelNodeText = "Change Control" Or _
                    strSelNodeText = "Project Charter" Or _
                    strSelNodeText = "Team" Or _
                    strSelNodeText = "Communication Plan" Or _
                    strSelNodeText = "Cost" Or _
                    strSelNodeText = "Closure Administration" Or _
                    strSelNodeText = "Others" Then

                    SelectedKnowledgeArea(strSelNodeText, 1)
                End If
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub


End Class
