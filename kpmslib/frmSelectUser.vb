Imports System.Net
Imports System.Xml

Namespace jaltavan
    ''' <summary>
    ''' Pick dialog over the server's users. The chosen user comes back in szSelected(0) as its
    ''' fields in field="value" form (userid="ann" email="ann@example.com" ...); when nothing is
    ''' chosen szSelected(0) keeps what the caller put there.
    ''' </summary>
    Public Class frmSelectUser
        Public szSelected() As String = {""}
        ''' <summary>1: pick one user.</summary>
        Public szMode As Integer
        Public szHttpPath As String
        Public szUserID As String
        Public szProjectID As String
        Public bConnected As Boolean

        Private Sub frmSelectUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Try
                Dim w As New WebClient
                Dim szReply As String = ""
                w.QueryString.Add("Action", "4")
                w.QueryString.Add("criteria", "")
                w.QueryString.Add("pid", szProjectID)
                w.QueryString.Add("login", szUserID)
                If Not FireHTTP(w, szHttpPath, "CreateUser", szReply) Then
                    MessageBox.Show(szReply)
                    Exit Sub
                End If
                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(szReply)
                For Each row As XmlElement In xmlDoc.SelectNodes("/userRoot/userTable")
                    Dim item As ListViewItem = lvUser.Items.Add(row.GetAttribute("userid"))
                    For Each szField As String In {"surname", "firstname", "company", "department", "email"}
                        item.SubItems.Add(row.GetAttribute(szField))
                    Next
                    item.Tag = RowString(row)
                Next
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try
        End Sub

        Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click, lvUser.DoubleClick
            If lvUser.SelectedItems.Count = 0 Then Exit Sub
            szSelected(0) = CStr(lvUser.SelectedItems(0).Tag)
            Me.Close()
        End Sub

        Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
            Me.Close()
        End Sub
    End Class
End Namespace
