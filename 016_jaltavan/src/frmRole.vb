''' <summary>
''' Edits one role's access-control list, made of a role name and a 15-row grid of Read, Update,
''' Create and Delete flags, one row per module. The caller sets szAction before the form loads.
''' That value decides whether the role text box or the retrieve button is disabled, and save sends
''' it as the Action parameter. Retrieving opens a role picker and spreads the chosen ACL string
''' over the grid one character per cell. Saving reads the grid back in the same order into a string
''' of 1s and 0s and posts it with the project and user IDs. Errors go to kpmslib.SendPCInfo, except
''' a failed post, which is shown to the user.
''' </summary>
Public Class frmRole
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Must be set before Load runs, because Load calls CompareTo on it.
    ''' </summary>
    Public szAction As String

    ''' <summary>
    ''' Replaced on every help request by displayHelp.
    ''' </summary>
    Private balloonHelp As Balloon.NET.BalloonHelp
    ''' <summary>
    ''' Hooks the new balloon's Disposed back to this method, so a fresh balloon replaces the
    ''' current one whenever it is disposed without being unhooked first.
    ''' </summary>
    Public Sub RecreateBalloon(ByVal sender As Object, ByVal e As EventArgs)
        balloonHelp = New Balloon.NET.BalloonHelp
        AddHandler balloonHelp.Disposed, AddressOf RecreateBalloon
    End Sub

    ''' <summary>
    ''' The grid layout of rows 1 to 15 by columns 2 to 5 must match the loops in RetreiveRole_Click
    ''' and btSave_Click, which read and write exactly those 60 cells.
    ''' </summary>
    Private Sub frmRole_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With gdAccessControl
                .Cols = 6
                .DisplayFocusRect = False
                .AllowUserSort = False
                .ExtendLastCol = True
                .FixedRowColStyle = CType(0, FlexCell.FixedRowColStyleEnum)
                .DefaultFont = New System.Drawing.Font("Tahoma", 8)
                .BorderStyle = CType(1, FlexCell.BorderStyleEnum)
                .DrawMode = CType(1, FlexCell.DrawModeEnum)
                .DefaultRowHeight = 27
                .Rows = 16
                .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                .CellBorderColorFixed = System.Drawing.Color.Black
                .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                .Cell(0, 1).Text = "Module"
                .Cell(0, 2).Text = "Read"
                .Cell(0, 3).Text = "Update"
                .Cell(0, 4).Text = "Create"
                .Cell(0, 5).Text = "Delete"
                .Cell(1, 1).Text = "Summary"
                .Cell(2, 1).Text = "Project Charter"
                .Cell(3, 1).Text = "Scope of Work"
                .Cell(4, 1).Text = "Work Breakdown Structure"
                .Cell(5, 1).Text = "Chart"
                .Cell(6, 1).Text = "Cost"
                .Cell(7, 1).Text = "Risk"
                .Cell(8, 1).Text = "Change Control"
                .Cell(9, 1).Text = "Team"
                .Cell(10, 1).Text = "Communication Plan"
                .Cell(11, 1).Text = "Closure Administration"
                .Cell(12, 1).Text = "Document Management"
                .Cell(13, 1).Text = "User Administration"
                .Cell(14, 1).Text = "TimeSheet"
                .Cell(15, 1).Text = "Change Request"
                .Column(1).CellType = CType(0, FlexCell.CellTypeEnum)
                .Column(2).CellType = CType(2, FlexCell.CellTypeEnum)
                .Column(3).CellType = CType(2, FlexCell.CellTypeEnum)
                .Column(4).CellType = CType(2, FlexCell.CellTypeEnum)
                .Column(5).CellType = CType(2, FlexCell.CellTypeEnum)
                .Column(1).Locked = True
                .FrozenCols = 2
                .Column(1).Width = 150
                .Column(2).Width = 60
                .Column(3).Width = 60
                .Column(4).Width = 60
                .Column(5).Width = 60
            End With

        Catch ex As Exception
            kpmslib.SendPCInfo(App.bConnected, ex.ToString)
        End Try
        ' Runs even if grid setup failed, because it sits outside the Try. With "1" the name is
        ' typed and retrieval is blocked. Any other value locks the name, so it can only come from
        ' a retrieved role.
        If szAction.CompareTo("1") = 0 Then
            btRetreiveRole.Enabled = False
        Else
            txtRole.Enabled = False
        End If
    End Sub

    Private Sub RetreiveRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRetreiveRole.Click
        Try
            Dim myForm As New jaltavan.frmSelectRole
            Dim szTemp As String = ""
            Dim i, j, nPos As Integer
            myForm.szHttpPath = kpmslib.gtxt_httpsite
            myForm.szUserID = kpmslib.gtxt_userid
            myForm.szProjectID = kpmslib.gtxt_ProjectID
            myForm.ShowDialog()
            szTemp = myForm.szSelected
            myForm.Dispose()
            ' An empty selection leaves the role name and the grid unchanged.
            If (szTemp.Length > 0) Then
                txtRole.Text = kpmslib.RetrieveValueFromString("role", szTemp, """", """")
                szTemp = kpmslib.RetrieveValueFromString("ACL", szTemp, """", """")
                ' ACL character k (counting from 0) goes to row k \ 4 + 1, column k Mod 4 + 2. For
                ' example, character 5 lands in row 2, column 3, which is Update for Project
                ' Charter. Characters are copied as they are, so at save any value other than "1"
                ' counts as unset.
                For i = 1 To 15
                    For j = 1 To 4
                        ' nPos starts at 0. A shorter ACL makes Substring throw, the catch below
                        ' reports it, and the rows already filled stay.
                        gdAccessControl.Cell(i, j + 1).Text = szTemp.Substring(nPos, 1)
                        nPos = nPos + 1
                    Next
                Next
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(App.bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the ACL row by row across Read to Delete. A cell whose text is "1" gives "1", and any
    ''' other text, including empty, gives "0". The result is 60 characters. For example, a role
    ''' with only Read on Summary gives "1000" followed by 56 zeros.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Dim i, j As Integer
        Dim szTemp As String 'fillup szTemp with Grid Content

        For i = 1 To 15
            For j = 2 To 5
                szTemp += IIf(gdAccessControl.Cell(i, j).Text = "1", "1", "0")
            Next
        Next
        Dim webClient As System.Net.WebClient
        Dim err As String
        Try
            webClient = New System.Net.WebClient()
            webClient.QueryString.Add("pid", kpmslib.gtxt_ProjectID)
            webClient.QueryString.Add("login", kpmslib.gtxt_userid)
            webClient.QueryString.Add("role", txtRole.Text)
            webClient.QueryString.Add("ACL", szTemp)
            ' A szAction other than "1", "2" or "3" sends no Action parameter at all.
            Select Case szAction
                Case "1"
                    webClient.QueryString.Add("Action", 1)
                Case "2"
                    webClient.QueryString.Add("Action", 2)
                Case "3"
                    webClient.QueryString.Add("Action", 3)
            End Select
            ' On failure the message in err is shown and the form stays open with its edits. Only
            ' success closes the form.
            If Not kpmslib.FireHTTP(webClient, kpmslib.gtxt_httpsite, "Role", err) Then
                MessageBox.Show(err)
                Return
            End If
            Me.Close()
        Catch ex As Exception
            kpmslib.SendPCInfo(App.bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub txtRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRole.Click
        ' Caption and body text come from the resource set for kpmslib.g_culture1.
        displayHelp(txtRole, kpmslib.g_res.GetString("Role", kpmslib.g_culture1), kpmslib.g_res.GetString("RoleDesc", kpmslib.g_culture1))
    End Sub
    ''' <summary>
    ''' The old balloon's handler is removed before it is disposed, so its disposal does not call
    ''' RecreateBalloon and build an extra balloon. The explicit RecreateBalloon call then creates
    ''' the single balloon that is shown.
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
        balloonHelp.Icon = System.Drawing.SystemIcons.Information
        balloonHelp.Caption = szCaption
        balloonHelp.Content = szContent
        balloonHelp.Tag = "9999"
        balloonHelp.ShowBalloon(ctl)
    End Sub
End Class
