''' <summary>
''' Cancel hides the search form instead of closing it, so the instance stays alive.
''' </summary>
Public Class frmSearch
    Inherits System.Windows.Forms.Form

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Hide()
    End Sub
End Class
