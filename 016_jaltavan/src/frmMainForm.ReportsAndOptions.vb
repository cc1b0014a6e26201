Imports jaltavan.SkinControls
Imports jaltavan.Compress

Imports Microsoft.Win32

Partial Public Class frmMainForm
    Inherits System.Windows.Forms.Form


    Private Sub mnuDSOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDSOW.Click
        Me.SelectedKnowledgeArea("Scope of Work", 1)

    End Sub


    Private Sub mnuDWBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDWBS.Click
        Me.SelectedKnowledgeArea("Work Breakdown Structure", 1)

    End Sub

    Private Sub mnuDChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDChart.Click
        Me.SelectedKnowledgeArea("Chart", 1)

    End Sub

    Private Sub mnuDCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDCost.Click
        Me.SelectedKnowledgeArea("Cost", 1)

    End Sub

    Private Sub mnuDRisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDRisk.Click
        Me.SelectedKnowledgeArea("Risk", 1)
    End Sub

    Private Sub mnuDChangeControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDChangeControl.Click
        Me.SelectedKnowledgeArea("Change Control", 1)

    End Sub

    Private Sub mnuDTeam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDTeam.Click
        Me.SelectedKnowledgeArea("Team", 1)

    End Sub

    Private Sub mnuDCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDCP.Click
        Me.SelectedKnowledgeArea("Communication Plan", 1)

    End Sub

    Private Sub mnuDClosure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDClosure.Click
        Me.SelectedKnowledgeArea("Closure Administration", 1)

    End Sub

    Private Sub mnuUAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUAddUser.Click
        Dim frm As New frmUser
        frm.szAction = "1"

        frm.ShowDialog(Me)

    End Sub

    Private Sub mnuUUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUUpdate.Click
        Dim frm As New frmUser
        frm.szAction = "2"

        frm.ShowDialog(Me)

    End Sub

    Private Sub mnuUDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUDeleteUser.Click
        Dim frm As New frmUser
        frm.szAction = "3"

        frm.ShowDialog(Me)

    End Sub

    Private Sub mnuRAddRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRAddRole.Click
        Dim frm As New frmRole
        frm.szAction = "1"

        frm.ShowDialog(Me)

    End Sub

    Private Sub mnuRUpdateRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRUpdateRole.Click
        Dim frm As New frmRole
        frm.szAction = "2"

        frm.ShowDialog(Me)

    End Sub

    Private Sub mnuRDeleteRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRDeleteRole.Click
        Dim frm As New frmRole
        frm.szAction = "3"

        frm.ShowDialog(Me)

    End Sub


    Private Sub ProductRegistrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductRegistrationToolStripMenuItem.Click
        Dim frm As New RegistrationForm

        Try

            Dim szExpiryDate, szLicence, szTemp As String
            Dim dDateExpired, dDateCurrent As Date
            Dim nCompare As Integer

            szLicence = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen", "License", szTemp)


            If szTemp = "" Then
                Dim szTempStr As String
                Dim szReg, szFlag, szEmail, szStartDate, szReg1 As String


                szTempStr = DecryptText("lanleren", szLicence, True, 4)

                If szTempStr.Substring(0, 1) = "<" And szTempStr.Substring(2, 1) = ">" Then
                    szReg = RetrieveXMLString("R", szTempStr, "<", ">")
                    szEmail = RetrieveXMLString("email", szTempStr, "<", ">")
                    szStartDate = RetrieveXMLString("start", szTempStr, "<", ">")
                    szExpiryDate = RetrieveXMLString("expired", szTempStr, "<", ">")

                    If szReg = "N" Then
                        If szStartDate <> "New" Then
                            dDateExpired = Convert.ToDateTime(szExpiryDate)
                            dDateCurrent = Convert.ToDateTime(szStartDate)

                            frm.lblExpiryDateStr.Text = String.Format("{0:d}", dDateExpired)

                            nCompare = DateTime.Compare(dDateExpired, dDateCurrent)


                            If nCompare < 0 Then
                                MessageBox.Show(g_res.GetString("Expired", g_culture1))
                                frm.btContinue.Text = "Quit"
                            Else
                                dDateCurrent = Now
                                szStartDate = String.Format("{0:d}", dDateCurrent)

                                szFlag = GenXMLString("R", "N", "<", ">")
                                szFlag = szFlag & GenXMLString("email", szEmail, "<", ">")
                                szFlag = szFlag & GenXMLString("start", szStartDate, "<", ">")
                                szFlag = szFlag & GenXMLString("expired", szExpiryDate, "<", ">")

                                szReg1 = EncryptText("lanleren", szFlag, True, 4)
                                WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen\", "License", szReg1)
                            End If
                        ElseIf szStartDate = "New" Then
                            dDateExpired = Date.Now.AddMonths(1)
                            dDateCurrent = Now

                            szExpiryDate = String.Format("{0:d}", dDateExpired)
                            szStartDate = String.Format("{0:d}", dDateCurrent)


                            szFlag = GenXMLString("R", "N", "<", ">")
                            szFlag = szFlag & GenXMLString("email", szEmail, "<", ">")
                            szFlag = szFlag & GenXMLString("start", szStartDate, "<", ">")
                            szFlag = szFlag & GenXMLString("expired", szExpiryDate, "<", ">")

                            szReg1 = EncryptText("lanleren", szFlag, True, 4)
                            WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen\", "License", szReg1)

                            frm.lblExpiryDateStr.Text = szExpiryDate
                        End If

                    ElseIf szReg = "Y" Then
                        frm.txtSerialNumber.Text = szLicence
                        frm.lblExpiryDateStr.Text = "Registered"
                        frm.txtEmail.Text = szEmail


                    End If
                Else
                    frm.lblExpiryDateStr.Text = "Invalid key"
                    frm.btContinue.Text = "Quit"

                End If


                frm.ShowDialog(Me)
            Else
                MessageBox.Show(g_res.GetString("InstallationProblem", g_culture1))
                Application.Exit()

            End If


        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)

        End Try

    End Sub

    Private Sub BuyLanleRen2007ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuyRealProject2007ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor.example/Order.html")

    End Sub

    Private Sub llSearch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSearch.LinkClicked

        Dim frm As New frmSearchEngine
        frm.szHttpPath = gtxt_httpsite
        frm.szUserID = gtxt_userid
        frm.ShowDialog()

    End Sub


    Private Sub ProjectStatusReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectStatusReportsToolStripMenuItem.Click
        Dim frm1 As New frmSelectProject
        Dim szProjectPath As String = App.gtxt_ProjectPath
        frm1.blReport = True
        frm1.ShowDialog()

        Dim frm As New CurrentResourcesReport
        frm.szReport = frm1.szReport
        frm.nReport = frm1.nReport


        If frm1.blCancel = False Then
            frm.szReportType = "S"
            frm.Show()
        End If
        ' The picker left the data folder in the path, which the report took at Load.
        App.gtxt_ProjectPath = szProjectPath

    End Sub

    Private Sub ResourcesManagementReportsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResourcesManagementReportsToolStripMenuItem.Click
        Dim frm1 As New frmSelectProject
        Dim szProjectPath As String = App.gtxt_ProjectPath
        frm1.blReport = True
        frm1.ShowDialog()

        Dim frm As New CurrentResourcesReport
        frm.szReport = frm1.szReport
        frm.nReport = frm1.nReport


        If frm1.blCancel = False Then
            frm.szReportType = "R"
            frm.Show()
        End If
        ' The picker left the data folder in the path, which the report took at Load.
        App.gtxt_ProjectPath = szProjectPath

    End Sub

    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        Dim frm As New frmDataDirectory

        frm.szType = "Export"
        frm.szProjectName = gtxt_ProjectID.Trim()
        frm.szMode = App.gtxt_CurrentMode
        frm.ShowDialog()

    End Sub

    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        Dim frm As New frmDataDirectory

        frm.szType = "Import"
        frm.szProjectName = gtxt_ProjectID.Trim()
        frm.szMode = App.gtxt_CurrentMode
        frm.lblSelectedFolder.Text = "Select file:"
        frm.ShowDialog()

    End Sub


    Private Sub MerageChartsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MerageChartsToolStripMenuItem.Click
        Dim frm1 As New frmSelectProject
        Dim szProjectPath As String = App.gtxt_ProjectPath
        frm1.blReport = True
        frm1.ShowDialog()

        Dim frm As New MergeCharts
        frm.nProject = frm1.nReport
        frm.szProject = frm1.szReport

        If frm1.blCancel = False Then

            frm.Show()
        End If
        ' The picker left the data folder in the path, which the merge took at Load.
        App.gtxt_ProjectPath = szProjectPath


    End Sub


    Private Sub ChangeWindowsSkinsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeWindowsSkinsToolStripMenuItem.Click
        OpenFileDialog1.Filter = "(*.ssk)|*.ssk"
        OpenFileDialog1.InitialDirectory = Application.StartupPath & "\skins"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim skn As String = OpenFileDialog1.FileName
            If System.IO.File.Exists(skn) Then
                SkinEngine1.SkinFile = skn
                SkinEngine1.SkinDialogs = True
                SkinEngine1.SkinAllForm = True
                SkinEngine1.Active = True

                If Not WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject\", "Skin", skn) Then
                    MessageBox.Show(g_res.GetString("UnableToUpdateSkin", g_culture1))
                End If
            End If

        End If
    End Sub

    Private Sub ChangeDataDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeDataDirectoryToolStripMenuItem.Click
        Dim frm As New frmDataDirectory

        frm.szType = "Data"
        frm.ShowDialog()

    End Sub


    Private Sub ChangeHelpMessageBoxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeHelpMessageBoxToolStripMenuItem.Click

    End Sub

#Region "Project Management"
    Private Sub CreateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateToolStripMenuItem.Click
        Dim frm As New frmSubProject
        Dim nSize As Integer
        Dim szProjects() As String
        Dim bDetails As Boolean
        Dim i As Integer

        nSize = frm.GetSubProjects(gtxt_ProjectID, App.gtxt_ProjectPath, szProjects)

        UctlProjectChart1.CheckSubProjectExist(nSize, szProjects)


        frm.GetProjects(gtxt_ProjectID.Trim(), App.gtxt_ProjectPath.Trim(), App.gtxt_CurrentMode, nSize, szProjects)
        frm.ShowDialog()

        If frm.nProjectSize > 0 Then
            bDetails = frm.bDetails
            For i = 0 To frm.nProjectSize - 1
                If UctlProjectChart1.CheckProjectExist(frm.szProjects(i)) = False Then
                    UctlProjectChart1.AddSubProject(frm.szProjects(i), bDetails)
                End If
            Next

        End If


    End Sub
#End Region

    Private Sub SummaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SummaryToolStripMenuItem.Click
        UctlProjectChart1.ShowReport("S")
    End Sub

    Private Sub TopLevelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopLevelToolStripMenuItem.Click
        UctlProjectChart1.ShowReport("T")
    End Sub

    Private Sub MilestonesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MilestonesToolStripMenuItem.Click
        UctlProjectChart1.ShowReport("M")
    End Sub

    Private Sub CurrentAccumulateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentAccumulateToolStripMenuItem.Click
        UctlProjectChart1.ShowReport("C")
    End Sub

    Private Sub BudgetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BudgetToolStripMenuItem.Click
        UctlProjectChart1.ShowReport("B")
    End Sub

    Private Sub AssignmentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssignmentsToolStripMenuItem.Click
        UctlProjectChart1.ShowReport("A")
    End Sub


End Class
