Imports System.Net
Imports System.Xml

Namespace jaltavan
    ''' <summary>
    ''' Pick dialog over the server's roles. The chosen role comes back in szSelected as
    ''' role="..." ACL="..." (60 characters of 0/1); "" when nothing is chosen.
    ''' </summary>
    Public Class frmSelectRole
        Public szSelected As String = ""
        Public szHttpPath As String
        Public szUserID As String
        Public szProjectID As String
        Public bConnected As Boolean

        Private Sub frmSelectRole_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Try
                Dim w As New WebClient
                Dim szReply As String = ""
                ' No role key: every role, not the ACL of one.
                w.QueryString.Add("Action", "4")
                w.QueryString.Add("criteria", "")
                w.QueryString.Add("pid", szProjectID)
                w.QueryString.Add("login", szUserID)
                If Not FireHTTP(w, szHttpPath, "Role", szReply) Then
                    MessageBox.Show(szReply)
                    Exit Sub
                End If
                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(szReply)
                For Each row As XmlElement In xmlDoc.SelectNodes("/roleRoot/roleTable")
                    lvRole.Items.Add(row.GetAttribute("role")).Tag = RowString(row)
                Next
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try
        End Sub

        Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click, lvRole.DoubleClick
            If lvRole.SelectedItems.Count = 0 Then Exit Sub
            szSelected = CStr(lvRole.SelectedItems(0).Tag)
            Me.Close()
        End Sub

        Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
            Me.Close()
        End Sub
    End Class
End Namespace
