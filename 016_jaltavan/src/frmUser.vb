''' <summary>
''' Add, update and delete user accounts through a dialog, driven by the szAction value the caller
''' sets before showing the form ("1" add, "2" update, "3" delete). For update and delete, the user
''' is first picked with frmSelectUser, and the returned record fills the fields. Save packs the
''' field values into the query string of a WebClient and hands it to FireHTTP under the
''' "CreateUSer" name. Exceptions are passed to SendPCInfo instead of being shown. A lazily created
''' balloon gives help text for the private key box.
''' </summary>
Public Class frmUser
    Public szAction As String
    Private balloonHelp As Balloon.NET.BalloonHelp
    ''' <summary>
    ''' Handler for the balloon's Disposed event, and also called directly from displayHelp when no
    ''' balloon exists yet.
    ''' </summary>
    Public Sub RecreateBalloon(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The balloonHelp was disposed, recreate it and attach the handler
        balloonHelp = New Balloon.NET.BalloonHelp
        ' Each new instance hooks this handler again, so disposing a balloon always replaces it
        ' and displayHelp never gets a disposed one.
        AddHandler balloonHelp.Disposed, AddressOf RecreateBalloon
    End Sub

    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In add mode the user ID is typed in and the picker is disabled. In every other mode the
        ' ID is locked and can only come from the picker.
        If szAction = "1" Then
            btUserList.Enabled = False
        Else
            txtUserID.Enabled = False
        End If

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Try
            Dim wrespond As Net.WebClient
            wrespond = New Net.WebClient
            Dim ss As String
            ss = ""
            ' These three keys are sent for every action. The target user comes from the text box,
            ' and the login and project come from globals.
            wrespond.QueryString.Add("userid", txtUserID.Text)
            wrespond.QueryString.Add("login", gtxt_userid)
            wrespond.QueryString.Add("pid", gtxt_ProjectID)
            ' Add and update send the same fields and differ only in the Action value. Delete
            ' sends just the common keys plus Action 3. Any other szAction sends no Action key.
            Select Case szAction
                Case "1"
                    'add user
                    wrespond.QueryString.Add("password", txtPassword.Text)
                    wrespond.QueryString.Add("surname", txtSurname.Text)
                    wrespond.QueryString.Add("firstname", txtFirstname.Text)
                    wrespond.QueryString.Add("company", txtCompany.Text)
                    wrespond.QueryString.Add("department", txtDepartment.Text)
                    wrespond.QueryString.Add("email", txtEmail.Text)
                    wrespond.QueryString.Add("language", cmbLanguage.Text)
                    wrespond.QueryString.Add("mobileno", txtMobileNo.Text)
                    wrespond.QueryString.Add("telephone", txtTelephone.Text)
                    wrespond.QueryString.Add("title", txtTitle.Text)
                    wrespond.QueryString.Add("Action", 1)
                    ' The checkbox is sent as "1" or "0", the same values the picker returns for
                    ' "disable".
                    wrespond.QueryString.Add("Disable", IIf(chkDisable.Checked, "1", "0"))
                    wrespond.QueryString.Add("privatekey", txtPrivatekey.Text)
                    wrespond.QueryString.Add("skins", cmbWindowskin.Text)

                Case "2"
                    'update user
                    wrespond.QueryString.Add("password", txtPassword.Text)
                    wrespond.QueryString.Add("surname", txtSurname.Text)
                    wrespond.QueryString.Add("firstname", txtFirstname.Text)
                    wrespond.QueryString.Add("company", txtCompany.Text)
                    wrespond.QueryString.Add("department", txtDepartment.Text)
                    wrespond.QueryString.Add("email", txtEmail.Text)
                    wrespond.QueryString.Add("language", cmbLanguage.Text)
                    wrespond.QueryString.Add("mobileno", txtMobileNo.Text)
                    wrespond.QueryString.Add("telephone", txtTelephone.Text)
                    wrespond.QueryString.Add("title", txtTitle.Text)
                    wrespond.QueryString.Add("Action", 2)
                    wrespond.QueryString.Add("Disable", IIf(chkDisable.Checked, "1", "0"))
                    wrespond.QueryString.Add("privatekey", txtPrivatekey.Text)
                    wrespond.QueryString.Add("skins", cmbWindowskin.Text)
                Case "3"
                    wrespond.QueryString.Add("Action", 3)
            End Select
            ' On a False result, the text in ss is shown and the form stays open with its input
            ' intact. Only success closes it.
            If (FireHTTP(wrespond, gtxt_httpsite, "CreateUSer", ss) = False) Then
                MessageBox.Show(ss)
                Exit Sub
            End If

            Me.Close()
        Catch ex As Exception
            ' Failures are reported with the connection flag, and the form stays open.
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub btUserList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUserList.Click
        Try
            Dim osearch As frmSelectUser
            osearch = New jaltavan.frmSelectUser()
            ' The slot is cleared before the dialog opens, so an empty value afterwards means
            ' nothing was chosen and the fields are left untouched.
            osearch.szSelected(0) = ""
            osearch.szMode = 1
            osearch.szHttpPath = gtxt_httpsite
            osearch.szUserID = gtxt_userid
            osearch.szProjectID = gtxt_ProjectID
            osearch.ShowDialog(Me)
            If (osearch.szSelected(0).Length > 0) Then
                Try
                    Dim sz As String
                    sz = osearch.szSelected(0)
                    ' Each field is read from the selected record by its key, with a double quote
                    ' as both the start and end delimiter. The keys match the ones btSave sends.
                    txtUserID.Text = RetrieveValueFromString("userid", sz, """", """")
                    txtPassword.Text = RetrieveValueFromString("password", sz, """", """")
                    txtCompany.Text = RetrieveValueFromString("company", sz, """", """")
                    txtDepartment.Text = RetrieveValueFromString("department", sz, """", """")
                    txtTitle.Text = RetrieveValueFromString("title", sz, """", """")
                    txtSurname.Text = RetrieveValueFromString("surname", sz, """", """")
                    txtFirstname.Text = RetrieveValueFromString("firstname", sz, """", """")
                    txtEmail.Text = RetrieveValueFromString("email", sz, """", """")
                    txtTelephone.Text = RetrieveValueFromString("telephone", sz, """", """")
                    txtMobileNo.Text = RetrieveValueFromString("mobileno", sz, """", """")
                    cmbLanguage.Text = RetrieveValueFromString("language", sz, """", """")
                    cmbWindowskin.Text = RetrieveValueFromString("skins", sz, """", """")
                    txtPrivatekey.Text = RetrieveValueFromString("privatekey", sz, """", """")
                    ' The box is ticked only when the value is exactly "1". Any other value, empty
                    ' included, clears it.
                    Me.chkDisable.Checked = IIf(RetrieveValueFromString("disable", sz, """", """").CompareTo("1") = 0, True, False)
                Catch ex As Exception
                    ' Parse failures are caught here, so the picker is still disposed below.
                    SendPCInfo(bConnected, ex.ToString)
                End Try
            End If
            osearch.Dispose()
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub
    Private Sub displayHelp(ByVal ctl As System.Windows.Forms.Control, ByVal szCaption As String, ByVal szContent As String)

        ' The balloon is created on first use instead of at form load.
        If balloonHelp Is Nothing Then RecreateBalloon(Me, EventArgs.Empty)
        balloonHelp.ShowCloseButton = True
        balloonHelp.EnableTimeout = True
        balloonHelp.CloseOnDeactivate = True
        balloonHelp.Icon = System.Drawing.SystemIcons.Information
        balloonHelp.Caption = szCaption
        balloonHelp.Content = szContent
        balloonHelp.Tag = "9999"
        balloonHelp.ShowBalloon(ctl)

    End Sub
    Private Sub txtPrivatekey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrivatekey.Click
        ' The caption and body text are looked up in the resources for the culture in g_culture1.
        displayHelp(txtPrivatekey, g_res.GetString("PrivateKey", g_culture1), g_res.GetString("PrivateKeyDesc", g_culture1))
    End Sub
End Class
