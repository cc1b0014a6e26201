''' <summary>
''' Runs the product's license dialog, which reads and rewrites an encrypted license value kept in
''' the local machine registry and checks users against the vendor's web services. On load, the
''' stored license is decrypted, its tags are parsed, and the fields and buttons are set from the
''' trial or registered state. Register validates the name, company, email and serial number locally
''' and on the server, then stores the serial once the server confirms it. Continue starts a new
''' one-month trial or rechecks an existing trial online. The parsed tag values are kept in form
''' fields, so Continue depends on the state that Load left behind.
''' </summary>
Public Class RegistrationForm
    Dim szLicense As String
    Dim szEncryptedLic As String
    Dim szErr As String
    Dim dtExpireddate As Date
    Dim dtStartDate As Date
    Dim szRegister As String
    Dim szEmail As String
    ''' <summary>
    ''' Holds the license's start tag, which is either "New" for a trial not yet begun or a
    ''' dd/MM/yyyy date. It stays Nothing when Load found no readable license, and in that case
    ''' Continue takes the recheck path.
    ''' </summary>
    Dim szStart As String
    Dim szExpired As String
    ''' <summary>
    ''' Public so that code outside the form can learn, after it closes, whether the user chose or
    ''' was forced to quit.
    ''' </summary>
    Public blQuit As Boolean = False
    Private Sub btRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRegister.Click
        OsProgressBar1.ProgressType = OSProgress.OSProgressBar.OSProgressTypeConstants.osType_Dots
        OsProgressBar1.ProgressBoxStyle = OSProgress.OSProgressBar.OSProgressBoxStyleConstants.osBox_Rectangle

        If txtName.Text = "" Then
            MessageBox.Show(g_res.GetString("EmptyName", g_culture1))
            Exit Sub
        End If
        If txtCompanyName.Text = "" Then
            MessageBox.Show(g_res.GetString("EmptyCompanyName", g_culture1))
            Exit Sub
        End If
        If txtEmail.Text = "" Then
            MessageBox.Show(g_res.GetString("InvalidEmailAddress", g_culture1))
            Exit Sub
        End If
        ' The address must pass the local format check and then the server's checkmail call, and
        ' the same message is shown for either failure.
        If Not IsValidEmailAddress(txtEmail.Text) Then
            MessageBox.Show(g_res.GetString("InvalidEmailAddress", g_culture1))
            Exit Sub
        End If
        Dim szResult As String = ""
        Dim w As New System.Net.WebClient()
        If Not CallPHPURL(w, "http://www.vendor-site.example/prod/checkmail.php?email=" + txtEmail.Text.Trim(), szResult) Then
            MessageBox.Show(g_res.GetString("InvalidEmailAddress", g_culture1))
            Exit Sub
        End If
        If txtSerialNumber.Text = "" Then
            MessageBox.Show(g_res.GetString("InvalidSerialNumber", g_culture1))
            Exit Sub
        End If
        ' A temporary serial is turned away before the full check, which also takes the email, so
        ' a serial bound to another address fails here.
        If IsValidTempSerialNumber(txtSerialNumber.Text) Then
            MessageBox.Show(g_res.GetString("IsTempSerialNumber", g_culture1))
            Exit Sub
        End If
        If Not IsValidSerialNumber(txtSerialNumber.Text, txtEmail.Text) Then
            MessageBox.Show(g_res.GetString("InvalidSerialNumber", g_culture1))
            Exit Sub
        End If
        ' Switches the dots progress bar and the button caption between the idle and busy states,
        ' based on whether the bar is already running.
        If OsProgressBar1.AutoProgress = True Then
            OsProgressBar1.AutoProgress = False
            OsProgressBar1.Visible = False
            btRegister.Text = "Register"
        Else
            OsProgressBar1.Visible = True
            OsProgressBar1.AutoProgress = True
            btRegister.Text = "Cancel"
        End If

        ' These parameters go on the same WebClient that was used for checkmail, so they are sent
        ' with the validate request that follows.
        w.QueryString.Add("name", txtName.Text)
        w.QueryString.Add("company", txtCompanyName.Text)
        w.QueryString.Add("serialno", txtSerialNumber.Text.Trim())
        w.QueryString.Add("email", txtEmail.Text.Trim())

        CallPHP(w, "http://www.vendor-site.example/prod/validate", "", szResult)
        ' The server's reply is always shown, but only an exact "OK", after trimming, counts as
        ' success.
        MessageBox.Show(szResult)
        If szResult.Trim() = "OK" Then
            btRegister.Text = "Success"
            ' The trimmed serial itself becomes the stored License value, which Load later
            ' decrypts and parses as tagged text.
            WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject\", "License", txtSerialNumber.Text.Trim())
            Close()
        Else
            btRegister.Text = "Register"
        End If

    End Sub
    Private Sub RegistrationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OsProgressBar1.Visible = False
        OsProgressBar1.AutoProgress = False
        lblExpiryDateStr.Text = "Not Register"
        Try
            ' RegValue reports failure through szErr instead of throwing, and any non-empty text
            ' there means the registry value could not be read.
            szEncryptedLic = RegValue(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject", "License", szErr)
            If szErr = "" Then
                szLicense = DecryptText("LICENSE_PASSPHRASE", szEncryptedLic, True, 4)

                ' The text must start with a one-character tag such as the "R" tag written first
                ' below. A decrypted string shorter than three characters makes Substring throw,
                ' and the Catch at the end handles it.
                If szLicense.Substring(0, 1) = "<" And szLicense.Substring(2, 1) = ">" Then
                    szRegister = RetrieveXMLString("R", szLicense, "<", ">")
                    szEmail = RetrieveXMLString("email", szLicense, "<", ">")
                    szStart = RetrieveXMLString("start", szLicense, "<", ">")
                    szExpired = RetrieveXMLString("expired", szLicense, "<", ">")
                    txtEmail.Text = szEmail
                    txtSerialNumber.Text = szEncryptedLic
                    ' "N" marks an unregistered trial and "Y" a full registration. Any other value
                    ' leaves the form in its default state.
                    If szRegister = "N" Then
                        If szStart <> "New" Then
                            ' Both dates must match dd/MM/yyyy exactly, or ParseExact throws and
                            ' control jumps to the Catch.
                            dtExpireddate = DateTime.ParseExact(szExpired, "dd/MM/yyyy", My.Computer.Info.InstalledUICulture)
                            dtStartDate = DateTime.ParseExact(szStart, "dd/MM/yyyy", My.Computer.Info.InstalledUICulture)
                            lblExpiryDateStr.Text = String.Format("{0:d}", dtExpireddate)
                            ' A negative result means the expiry precedes the stored start, so the
                            ' form reports expiry and leaves without rewriting the license.
                            Dim iComp As Int32 = DateTime.Compare(dtExpireddate, dtStartDate)
                            If iComp < 0 Then
                                MessageBox.Show(g_res.GetString("Expired", g_culture1))
                                btContinue.Text = "Quit"
                                Exit Sub
                            End If
                            ' The start tag is reset to today while the expiry is kept. The
                            ' rebuilt tags are then encrypted with the same parameters that Load
                            ' decrypts with, so the next Load can read them.
                            dtStartDate = Now()
                            szStart = dtStartDate.ToString("dd/MM/yyyy")

                            Dim szLicense1 As String = GenXMLString("R", "N", "<", ">") + _
                                GenXMLString("email", txtEmail.Text, "<", ">") + _
                                    GenXMLString("start", szStart, "<", ">") + _
                                     GenXMLString("expired", szExpired, "<", ">")

                            Dim szEnLic As String = EncryptText("LICENSE_PASSPHRASE", szLicense1, True, 4)
                            WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject\", "License", szEnLic)
                        End If
                    ElseIf szRegister = "Y" Then
                        lblExpiryDateStr.Text = "Registered"
                        btContinue.Text = "Close"
                        btRegister.Visible = False
                    End If
                Else
                    lblExpiryDateStr.Text = "Invalid Serial Number"
                    MessageBox.Show(g_res.GetString("InvalidSerialNumber", g_culture1))
                    btContinue.Text = "Quit"
                End If
            Else
                MessageBox.Show(g_res.GetString("InstallationProblem", g_culture1))
                btContinue.Text = "Quit"
            End If
        Catch ex As Exception
            ' Any failure while reading or parsing is sent off through SendPCInfo, and the form
            ' keeps whatever labels were set before the error.
            SendPCInfo(App.bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub btContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btContinue.Click
        If btContinue.Text = "Quit" Then
            blQuit = True
        End If
        ' The email checks run even when the caption is "Quit", and an invalid address leaves the
        ' form open.
        If txtEmail.Text = "" Then
            MessageBox.Show(g_res.GetString("InvalidEmailAddress", g_culture1))
            Exit Sub
        End If
        If Not IsValidEmailAddress(txtEmail.Text) Then
            MessageBox.Show(g_res.GetString("InvalidEmailAddress", g_culture1))
            Exit Sub
        End If
        Dim szResult As String = Nothing
        Dim w As New System.Net.WebClient()
        If Not CallPHPURL(w, "http://www.vendor-site.example/prod/checkmail.php?email=" + txtEmail.Text.Trim(), szResult) Then
            MessageBox.Show(g_res.GetString("InvalidEmailAddress", g_culture1))
            Exit Sub
        End If

        Try
            If szStart = "New" Then
                ' The trial lasts one calendar month from today. AddMonths clamps the day to the
                ' month's end, so 31 January gives the last day of February.
                dtExpireddate = Date.Now.AddMonths(1)
                dtStartDate = Now()
                szExpired = dtExpireddate.ToString("dd/MM/yyyy")
                szStart = dtStartDate.ToString("dd/MM/yyyy")
                Dim szLicense1 As String = GenXMLString("R", "N", "<", ">") + _
                                GenXMLString("email", txtEmail.Text, "<", ">") + _
                                    GenXMLString("start", szStart, "<", ">") + _
                                     GenXMLString("expired", szExpired, "<", ">")

                szResult = EncryptText("LICENSE_PASSPHRASE", szLicense1, True, 4)
                WriteToRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\RealProject\", "License", szResult)
                lblExpiryDateStr.Text = szExpired
                ' Without a connection, the new trial license is already written, but the form
                ' reports the missing connection and sets blQuit.
                If IsConnectionAvailable("http://www.vendor-site.example") Then
                    w.QueryString.Add("name", txtName.Text)
                    w.QueryString.Add("Company", txtCompanyName.Text)
                    w.QueryString.Add("Title", "")
                    w.QueryString.Add("phone", "")
                    w.QueryString.Add("email", txtEmail.Text.Trim())

                    CallPHP(w, "http://www.vendor-site.example/prod/getdownload", "", szResult)
                Else
                    MessageBox.Show(g_res.GetString("NoInternetConnection", g_culture1))
                    blQuit = True
                End If
            Else
                If IsConnectionAvailable("http://www.vendor-site.example") Then
                    w.QueryString.Add("email", txtEmail.Text.Trim())

                    ' For an existing trial, any reply other than "OK" sets blQuit. If no
                    ' connection is available, the trial is accepted without any check.
                    CallPHP(w, "http://www.vendor-site.example/prod/CheckTrail", "", szResult)

                    If szResult.Trim() <> "OK" Then
                        MessageBox.Show(g_res.GetString("InvalidEmailAddressforRegister", g_culture1))
                        blQuit = True
                    End If
                End If


            End If
        Catch ex As Exception
            SendPCInfo(App.bConnected, ex.ToString)
        End Try
        ' Reached on every path past the email checks, including after a caught exception, so the
        ' form closes whatever the outcome.
        Close()
    End Sub

    Private Sub llbBuyMe_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbBuyMe.LinkClicked
        ' Process.Start hands the order page address to the shell, which opens it in the default
        ' handler.
        Process.Start("www.vendor-site.example/Order.html")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("www.vendor-site.example/download.html")
    End Sub
End Class
