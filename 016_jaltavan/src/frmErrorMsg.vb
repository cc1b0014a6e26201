''' <summary>
''' Error dialog that shows an edition-dependent picture; Send passes the stored message and
''' App.bConnected to SendPCInfo and then closes, while Cancel closes without sending.
''' </summary>
Public Class frmErrorMsg
    ''' <summary>
    ''' Read only in Load, so callers must set it before showing the form.
    ''' </summary>
    Public szEdition As String
    Public szMessage As String

    Private Sub frmErrorMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' "P" selects 2009P.bmp and any other edition 2009S.bmp, both relative to the working
        ' directory.
        If szEdition = "P" Then
            PictureBox1.Image = New System.Drawing.Bitmap("2009P.bmp")
        Else
            PictureBox1.Image = New System.Drawing.Bitmap("2009S.bmp")
        End If
    End Sub

    Private Sub btSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSend.Click
        ' szMessage is sent as the caller left it, with no check for an empty or unset value.
        SendPCInfo(App.bConnected, szMessage)
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub
End Class
