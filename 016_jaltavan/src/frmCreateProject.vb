' Runs a dialog that creates a new project from an ID and two dates. On confirm, it checks the
' input, builds the project folder under a registry-configured base path, writes a summary XML
' file there and, when not in Offline mode, posts the project to the server. It publishes the new
' ID and path through shared App globals and the main form's tree. Clicking the ID box or hovering
' over the date pickers shows a balloon help tip, using one balloon instance that is replaced each
' time.
Imports System.IO
Imports System.Xml
Imports Balloon.NET
Imports System.Runtime.InteropServices

Public Class frmCreateProject

    Private balloonHelp As BalloonHelp
    ''' <summary>
    ''' The summary file is named as the ID plus this suffix, inside the ID's folder: for ID "P1" it
    ''' is "P1\P1_summary.xml".
    ''' </summary>
    Public szExtension As String = "_summary.xml"

    ''' <summary>
    ''' Subscribes the new balloon's Disposed event back to this method, so a balloon disposed from
    ''' outside is replaced at once.
    ''' </summary>
    Public Sub RecreateBalloon(ByVal sender As Object, ByVal e As EventArgs)
        balloonHelp = New BalloonHelp
        AddHandler balloonHelp.Disposed, AddressOf RecreateBalloon
    End Sub

    Private Sub btCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each rejection exits before the form closes, so the user can correct the input and confirm
    ''' again.
    ''' </summary>
    Private Sub btConfirm_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfirm.Click
        Dim bResult As Boolean
        Dim szError As String = ""
        Try
            If txtProjectID.Text.Trim = "" Then
                MessageBox.Show(g_res.GetString("ProjectIDMissing", g_culture1))
                Exit Sub
            End If


            ' Equal dates pass; a start of 5 March with completion on 1 March is rejected. Text
            ' that cannot be parsed as a date throws, and the outer Catch handles it.
            If Convert.ToDateTime(DPStartDate.Text) > Convert.ToDateTime(DPCompletionDate.Text) Then

                MessageBox.Show(g_res.GetString("CompletionDategreaterStartDate", g_culture1))
                Exit Sub
            End If

            Dim szBasePath As String
            ' The base path comes from the DataPath value under the RealProject key in the
            ' LocalMachine hive.
            szBasePath = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, _
                                                        "SOFTWARE\RealProject", "DataPath", szError)
            Dim szProjectBasePath As String
            ' With a base of "C:\Data", Offline mode gives "C:\Data\local" and any other mode
            ' gives "C:\Data\remote".
            szProjectBasePath = szBasePath & IIf(App.gtxt_CurrentMode = "Offline", "\local", "\remote")
            If CheckDirectory(szProjectBasePath) = False Then
                CreateDirectory(szProjectBasePath)
            End If

            ' An existing folder means the ID is already taken, so this check must run before the
            ' folder is created, and before the open project's path is changed.
            If CheckDirectory(szProjectBasePath & "\" & txtProjectID.Text) Then
                MessageBox.Show(g_res.GetString("ProjectIDExist", g_culture1))
                Exit Sub
            End If
            App.gtxt_ProjectPath = szProjectBasePath & "\" & txtProjectID.Text

            ' Later failure paths clear gtxt_ProjectID, and save or server failures also remove the
            ' folder; the tree node text set here stays.
            bResult = CreateDirectory(App.gtxt_ProjectPath)
            gtxt_ProjectID = txtProjectID.Text
            App.frmMain.XpPanel1.Enabled = True
            App.frmMain.tvProject1.Nodes(0).Nodes(0).Text = txtProjectID.Text

            ' Both modes keep the summary in the project folder; online the server also records
            ' the project.
                Dim szXMLFileName As String = szProjectBasePath & "\" & txtProjectID.Text & "\" & _
                                                txtProjectID.Text & szExtension

                Try
                    ' If the file already exists, the ID is reported as taken. gtxt_ProjectID is
                    ' cleared, but the folder is left in place.
                    If File.Exists(szXMLFileName) = False Then
                        Dim nodeProjectRoot As XmlNode
                        Dim nodeNewNode As XmlNode
                        Dim nodeXMLProjectTable As XmlNode

                        Dim xmlDoc As XmlDocument
                        xmlDoc = XmlHelper.CreateXmlDocument()
                        nodeProjectRoot = xmlDoc.CreateElement("ProjectRoot")
                        nodeNewNode = xmlDoc.AppendChild(nodeProjectRoot)
                        nodeXMLProjectTable = xmlDoc.CreateElement("ProjectTable")
                        XmlHelper.CreateAttribute(nodeXMLProjectTable, "ProjectID", txtProjectID.Text)
                        XmlHelper.CreateAttribute(nodeXMLProjectTable, "ExpectedStartDate", DPStartDate.Text)

                        XmlHelper.CreateAttribute(nodeXMLProjectTable, "ExpectedCompletionDate", DPCompletionDate.Text)

                        nodeNewNode.AppendChild(nodeXMLProjectTable)
                        xmlDoc.Save(szXMLFileName)
                    Else

                        MessageBox.Show(g_res.GetString("ProjectIDExist", g_culture1))
                        gtxt_ProjectID = ""
                        Exit Sub
                    End If
                Catch ex As Exception
                    ' If building or saving the XML fails, the error text is passed to SendPCInfo,
                    ' the ID is cleared and the project folder is removed.
                    gtxt_ProjectID = ""
                    SendPCInfo(App.bConnected, ex.ToString)
                    If Directory.Exists(App.gtxt_ProjectPath) Then Directory.Delete(App.gtxt_ProjectPath)
                    Exit Sub
                End Try
            ' Online only: the server record is sent as query-string fields. The actual dates copy
            ' the expected ones, and every progress and earned-value figure starts at 0.
            If App.gtxt_CurrentMode <> "Offline" Then
                Dim Form_data As New System.Net.WebClient
                With Form_data.QueryString
                    .Add("pid", txtProjectID.Text)
                    .Add("projectname", "")
                    .Add("projectdesc", "")
                    .Add("projectmanager", "")
                    .Add("expectedstartdate", DPStartDate.Text)
                    .Add("expectedcompletiondate", DPCompletionDate.Text)
                    .Add("Action", 7)

                    .Add("actualstartdate", DPStartDate.Text)
                    .Add("actualcompletiondate", DPCompletionDate.Text)
                    .Add("percentageofcompletion", 0)
                    .Add("cpi", 0)
                    .Add("spi", 0)
                    .Add("costvariance", 0)
                    .Add("schedulevariance", 0)
                    .Add("etc", 0)
                    .Add("eac", 0)
                    .Add("vac", 0)
                End With

                Dim szSuccessMsg As String = ""
                ' On failure, FireHTTP's message is shown, the ID is cleared and the folder is
                ' deleted recursively, which also removes the summary file. On success, the dialog
                ' closes.
                If FireHTTP(Form_data, gtxt_httpsite, "Project", szSuccessMsg) = False Then
                    MessageBox.Show(szSuccessMsg)
                    gtxt_ProjectID = ""
                    If Directory.Exists(App.gtxt_ProjectPath) Then Directory.Delete(App.gtxt_ProjectPath, True)
                    Exit Sub
                Else
                    Me.Close()
                    Exit Sub
                End If

            End If

            ' Reached only in Offline mode, after the summary file is saved.
            Me.Close()
        Catch ex As Exception
            gtxt_ProjectID = ""
            SendPCInfo(App.bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub frmCreateProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub txtProjectID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProjectID.Click
        displayHelp(txtProjectID, g_res.GetString("Project_ID", g_culture1), g_res.GetString("Project_IDDesc", g_culture1))
    End Sub

    ''' <summary>
    ''' The old balloon's Disposed handler is removed before it is disposed. Without that, disposing
    ''' it would call RecreateBalloon, and that instance would be replaced straight away by the next
    ''' call.
    ''' </summary>
    Private Sub displayHelp(ByVal ctl As System.Windows.Forms.Control, ByVal szCaption As String, ByVal szContent As String)
        If Not balloonHelp Is Nothing Then
            RemoveHandler balloonHelp.Disposed, AddressOf RecreateBalloon
            balloonHelp.Dispose()
        End If
        ' A fresh balloon is made for every tip, so only one balloon is shown at a time and each
        ' starts from clean settings.
        RecreateBalloon(Me, EventArgs.Empty)
        balloonHelp.ShowCloseButton = True
        balloonHelp.EnableTimeout = True
        balloonHelp.CloseOnDeactivate = True
        balloonHelp.Icon = SystemIcons.Information
        balloonHelp.Caption = szCaption
        balloonHelp.Content = szContent
        balloonHelp.Tag = "9999"
        balloonHelp.ShowBalloon(ctl)
    End Sub


    ''' <summary>
    ''' The date pickers show their help on hover, whereas the ID box shows its help on click.
    ''' </summary>
    Private Sub DPStartDate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DPStartDate.MouseHover
        displayHelp(DPStartDate, g_res.GetString("ProjectStartDate", g_culture1), g_res.GetString("ProjectStartDateDesc", g_culture1))
    End Sub
    Private Sub DPCompletionDate_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DPCompletionDate.MouseHover
        displayHelp(DPCompletionDate, g_res.GetString("ProjectCompletionDate", g_culture1), g_res.GetString("ProjectCompletionDateDesc", g_culture1))
    End Sub
End Class
