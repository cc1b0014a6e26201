''' <summary>
''' Dialog for entering a cost item name: after it closes, szCostItemName holds the typed text if
''' Save was pressed, or an empty string if Cancel was pressed.
''' </summary>
Public Class frmAddCostItem
    Public szCostItemName As String


    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        szCostItemName = Me.txtCostItem.Text
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Saving a blank text box also leaves an empty string, so the two cases can't be told
        ' apart from this field.
        szCostItemName = ""
        Me.Close()
    End Sub
End Class
