''' <summary>
''' Dialog whose public fields carry the entered column name and a one-letter type code back to the
''' caller after it closes.
''' </summary>
Public Class frmAddColumnName

    Public szColumnName As String
    Public szType As String
    ''' <summary>
    ''' Set only when the numeric type is chosen; otherwise it keeps any earlier value.
    ''' </summary>
    Public nDec As Integer

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        szColumnName = txtColumnName.Text
        If rbText.Checked = True Then
            szType = "t"
        ElseIf rbDate.Checked = True Then
            szType = "d"
        Else
            ' Any case where neither text nor date is checked counts as numeric.
            szType = "n"
            nDec = Convert.ToInt32(numDec.Value)
        End If
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Empty marks a cancel; closing from the title bar leaves Nothing instead.
        szColumnName = ""
        Me.Close()
    End Sub

End Class
