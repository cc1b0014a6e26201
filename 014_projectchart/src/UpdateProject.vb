Public Class UpdateProject
    Public dPercentage As Double
    Public dtCompletionDate As DateTime
    Public dIsProject As Boolean
    Public dEntireProject As Boolean
    ''' <summary>
    ''' Stays False on Cancel or window close, so callers check it before reading the other fields.
    ''' </summary>
    Public dUpdate As Boolean = False

    Private Sub btSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSend.Click
        dUpdate = True
        dIsProject = rbUpdateProject.Checked
        If dIsProject Then
            dtCompletionDate = dpReschedule.Value
        Else
            dEntireProject = rbProject.Checked
        End If
        ' A fraction from 0 to 1, not 0 to 100: 0.75 means 75%.
        dPercentage = nuComplete.Value
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub
End Class
