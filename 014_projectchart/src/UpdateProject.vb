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
        ' The one date serves both choices: the restart of uncompleted work, or the date work is
        ' complete through.
        dtCompletionDate = dpReschedule.Value
        If Not dIsProject Then
            dEntireProject = rbProject.Checked
        End If
        ' From 0 to 100: 75 means 75%.
        dPercentage = nuComplete.Value
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub
End Class
