Imports System.Net
Imports System.Xml
Imports UIComponents
Imports jaltavan.SkinControls
''' <summary>
''' The logon form
''' </summary>
''' 
Public Class frmLogonForm
    Inherits System.Windows.Forms.Form

    Public szRole As String
    Public blSuccess As Boolean
    Dim balloonHelp As Balloon.NET.BalloonHelp

    ''' <summary>
    ''' Creates a fresh balloon and hooks its Disposed event back to this same method, so whenever
    ''' the balloon disposes itself a new instance is ready and already hooked for the next time.
    ''' </summary>
    Sub RecreateBalloon(ByVal sender As Object, ByVal e As EventArgs)
        Me.balloonHelp = New Balloon.NET.BalloonHelp
        AddHandler balloonHelp.Disposed, AddressOf RecreateBalloon
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Counts failed logons, and only the user ID and password mismatch case adds to it. After
    ''' three mismatches (0, 1, 2 become 3), the fourth click locks the account and closes the form
    ''' without asking the server again.
    ''' </summary>
    Dim bt_count As Int32
    ''' <summary>
    ''' Checks server, user ID and password in that order. The first one that is blank after
    ''' trimming shows its message and stops. Blank input never reaches ValidUser and never adds to
    ''' bt_count.
    ''' </summary>
    Private Sub blRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles blRemote.Click
        Dim szMess As String
        blSuccess = False
        If txtServer.Text.Trim = "" Then
            szMess = g_res.GetString("MissingRemoteHost", g_culture1)
            MessageBox.Show(szMess)
            Exit Sub
        End If
        If txtUserID.Text.Trim = "" Then
            szMess = g_res.GetString("MissingUserID", g_culture1)
            MessageBox.Show(szMess)
            Exit Sub
        End If
        If txtPassword.Text.Trim = "" Then
            szMess = g_res.GetString("MissingPassword", g_culture1)
            MessageBox.Show(szMess)
            Exit Sub
        End If

        If bt_count < 3 Then
            Select Case ValidUser()
                Case 0
                    Dim b As Boolean
                    ' Saves the server and language under HKLM so that login_Load can fill them in
                    ' next time. The Boolean results are stored in b and never checked.
                    b = kpmslib.WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen", "URL", txtServer.Text)
                    b = kpmslib.WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen", "Language", cmbLanguage.Text)
                    ' These globals are set only after a successful check, for the rest of the
                    ' application to read once this form closes.
                    kpmslib.gtxt_userid = txtUserID.Text
                    gtxt_CurrentMode = "Online"
                    gtxt_MainExist = True
                    ' blSuccess is set before Close, so whoever opened the form sees True once the
                    ' form is gone.
                    blSuccess = True
                    Me.Close()
                Case 1
                    szMess = g_res.GetString("UserIDPasswordNotMatch", g_culture1)
                    MessageBox.Show(szMess)
                    bt_count = bt_count + 1
                Case 2
                    MessageBox.Show(g_res.GetString("UserDisabled", g_culture1))
                    ' A disabled account closes the form with blSuccess still False.
                    Me.Close()
                ' -1 means ValidUser already showed a message or reported the error. The form
                ' stays open and the attempt is not counted.
                Case Else
                    'no action
            End Select
        Else
            LockUser()
            Me.Close()

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("www.vendor-site.example")
    End Sub
    ''' <summary>
    ''' Maps the language name to a resource base name. An unknown name keeps the English default
    ''' set on the first line. In this form it is called only from login_Load, so choosing another
    ''' language later does not reload resources here.
    ''' </summary>
    Private Sub AdjustCulture(ByVal szCountry As String)
        g_resFile = "jaltavan.jaltavan"
        Select Case szCountry
            Case "English"
                g_resFile = "jaltavan.jaltavan"
            Case "Traditional Chinese"
                g_resFile = "jaltavan.jaltavan-hk"
            ' These strings must match the combo box item text exactly, spelling included, or the
            ' English default is used.
            Case "Simplied Chinese"
                g_resFile = "jaltavan.jaltavan-cn"
            Case Else
        End Select

        Try

            g_res = New System.Resources.ResourceManager(g_resFile, Me.GetType().Assembly)
            gtxt_Title = g_res.GetString("title", g_culture1)
        Catch ex As Exception
            ' On failure the error is sent through SendPCInfo and g_res keeps whatever value it
            ' held before.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    Private Sub btOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOption.Click
        ' Toggles between 325 and 225. Load sets 200, so the first click gives 325, then 225, then
        ' 325.
        If Me.Height = 325 Then
            Me.Height = Me.Height - 100
        Else
            Me.Height = 325
        End If
    End Sub

    Private Sub login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim szRegError, szTarget As String
        Dim i As Integer
        Dim REgExisted As Boolean

        szRegError = ""
        szTarget = ""
        i = 0
        REgExisted = False
        Me.CenterToScreen()
        Me.Height = 200
        gtxt_MainExist = False
        ' szRegError is passed in to collect a registry error, but it is not checked afterwards.
        gtxt_httpsite = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen", "URL", szRegError)
        txtServer.Text = gtxt_httpsite
        szTarget = kpmslib.RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\LanleRen", "Language", szRegError)

        ' The culture always follows the machine setting. The language choice only picks which
        ' resource file is read.
        g_culture1 = System.Globalization.CultureInfo.CurrentCulture
        ' A stored language is used only if it equals one of the combo items. Otherwise the form
        ' falls back to English.
        If szTarget <> "" Then
            For i = 0 To cmbLanguage.Items.Count - 1
                If cmbLanguage.Items.Item(i) = szTarget Then
                    REgExisted = True
                    Exit For
                End If
            Next
        End If

        If REgExisted Then
            cmbLanguage.Text = szTarget
        Else
            cmbLanguage.Text = "English"
        End If
        AdjustCulture(cmbLanguage.Text)
        ' Stays disabled until the TextChanged handler sees text in both user ID and password.
        blRemote.Enabled = False

    End Sub


    ''' <summary>
    ''' Returns 0 for success, 1 when no user or another user ID comes back, 2 when the user is
    ''' disabled, and -1 when the HTTP call fails or an exception is thrown. A successful check
    ''' sends a second request marking the user as logged on.
    ''' </summary>
    Private Function ValidUser() As Integer
        Try
            Dim i As Integer
            i = 0
            Dim client As New WebClient
            Dim retStr As String

            retStr = ""
            client.QueryString.Add("Action", CStr(6))
            client.QueryString.Add("pid", gtxt_ProjectID)
            client.QueryString.Add("login", txtUserID.Text)
            client.QueryString.Add("userid", txtUserID.Text)
            client.QueryString.Add("password", txtPassword.Text)
            kpmslib.gtxt_httpsite = txtServer.Text.Trim
            If Not kpmslib.FireHTTP(client, gtxt_httpsite, "CreateUser", retStr) Then
                MessageBox.Show(g_res.GetString("UnableToLogin", g_culture1))
                kpmslib.SendPCInfo(bConnected, retStr)
                Return -1
            Else
                Dim xmlRet As Xml.XmlDocument
                xmlRet = XmlHelper.CreateXmlDocument
                ' These arrays are replaced by what QueryField returns, so their preset size plays
                ' no part.
                Dim result(5) As String
                Dim szDisabled(5) As String
                Dim lock_temp(5) As String
                result(0) = ""
                xmlRet.LoadXml(retStr)
                result = XmlHelper.QueryField(xmlRet, "/userRoot/userTable", "userid")
                szDisabled = XmlHelper.QueryField(xmlRet, "/userRoot/userTable", "disable")

                If Not result Is Nothing Then
                    result(0) = result(0).Trim
                    ' The trimmed server value is compared case-sensitively with the untrimmed
                    ' text typed in. For example, a server " bob " becomes "bob", which matches
                    ' "bob" but not "Bob" or "bob ".
                    If result(0).CompareTo(Me.txtUserID.Text) = 0 Then
                        ' Any disable value other than "1" counts as enabled.
                        If szDisabled(0).CompareTo("1") <> 0 Then
                            szRole = XmlHelper.QueryField(xmlRet, "/userRoot/userTable", "role")(0)
                        Else
                            Return 2
                        End If
                    Else
                        Return 1
                    End If

                Else
                    Return 1
                End If
            End If
            ' Second request, Action 2 with logged=1. If it fails, the reply is only shown and the
            ' result is still 0.
            retStr = ""
            client.QueryString.Clear()
            client.QueryString.Add("Action", CStr(2))
            client.QueryString.Add("pid", gtxt_ProjectID)
            client.QueryString.Add("login", txtUserID.Text)
            client.QueryString.Add("userid", txtUserID.Text)
            client.QueryString.Add("logged", "1")

            If Not kpmslib.FireHTTP(client, kpmslib.gtxt_httpsite, "CreateUser", retStr) Then
                MessageBox.Show(retStr)
            End If
            Return 0


        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Shows the lock message, then sends Action 2 with Disable=1 for the typed user ID. The login
    ''' value comes from kpmslib.gtxt_userid, which this form sets only after a successful logon.
    ''' The reply from FireHTTP is not examined.
    ''' </summary>
    Private Function LockUser() As Boolean
        Dim szMess As String

        szMess = g_res.GetString("LockUser", g_culture1)
        MessageBox.Show(szMess)
        Dim client As New WebClient
        Dim retStr As String

        retStr = ""
        client.QueryString.Add("userid", txtUserID.Text)
        client.QueryString.Add("login", kpmslib.gtxt_userid)
        client.QueryString.Add("pid", kpmslib.gtxt_ProjectID)
        client.QueryString.Add("Action", CStr(2))
        client.QueryString.Add("Disable", "1")

        kpmslib.FireHTTP(client, gtxt_httpsite, "CreateUSer", retStr)
    End Function

    Private Sub txtPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Click
        displayHelp(txtPassword, g_res.GetString("Password", g_culture1), g_res.GetString("PasswordDesc", g_culture1))
    End Sub

    ''' <summary>
    ''' Enables the button once both fields have text. Only an empty password disables it again.
    ''' Clearing just the user ID leaves it enabled, and the blank check in blRemote_Click catches
    ''' that case.
    ''' </summary>
    Private Sub txtUserIDOrPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged, txtUserID.TextChanged
        If txtUserID.Text.Length <> 0 And txtPassword.Text.Length <> 0 And blRemote.Enabled = False Then
            blRemote.Enabled = True
        Else
            If txtPassword.Text.Length = 0 Then
                blRemote.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' This is the handler wired to btCancel. It closes the form with blSuccess False rather than
    ''' exiting the application.
    ''' </summary>
    Private Sub btCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        blSuccess = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the Disposed handler before disposing, so the old balloon does not rebuild itself.
    ''' The explicit RecreateBalloon call below then makes the single new instance. Only one help
    ''' balloon exists at a time.
    ''' </summary>
    Private Sub displayHelp(ByVal ctl As System.Windows.Forms.Control, ByVal szCaption As String, ByVal szContent As String)
        If Not balloonHelp Is Nothing Then
            RemoveHandler balloonHelp.Disposed, AddressOf RecreateBalloon
            balloonHelp.Dispose()
        End If
        RecreateBalloon(Me, EventArgs.Empty)
        balloonHelp.ShowCloseButton = True
        balloonHelp.EnableTimeout = True
        balloonHelp.CloseOnDeactivate = True
        balloonHelp.Icon = Drawing.SystemIcons.Information
        balloonHelp.Caption = szCaption
        balloonHelp.Content = szContent
        balloonHelp.Tag = "9999"
        balloonHelp.ShowBalloon(ctl)
    End Sub

    ''' <summary>
    ''' Each field's click handler passes the field and its localized caption and description keys
    ''' to displayHelp.
    ''' </summary>
    Private Sub txtUserID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.Click
        displayHelp(txtUserID, g_res.GetString("UserID", g_culture1), g_res.GetString("UserIDDesc", g_culture1))
    End Sub

    Private Sub cmbLanguage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLanguage.Click
        displayHelp(cmbLanguage, g_res.GetString("Language", g_culture1), g_res.GetString("LanguageDesc", g_culture1))
    End Sub

    Private Sub txtServer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.Click
        displayHelp(txtServer, g_res.GetString("ServerLoc", g_culture1), g_res.GetString("ServerLocDesc", g_culture1))
    End Sub

End Class
