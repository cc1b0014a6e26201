' Provides a form whose Save, Clear and Cancel buttons each end by closing the window; Save and
' Clear first test whether rbSummary is checked.
Imports System.Xml.XPath

Public Class Baseline

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        If rbSummary.Checked Then
        End If
        Me.Close()
    End Sub

    Private Sub btClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClear.Click
        If rbSummary.Checked Then
        End If
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Cancel closes the form without testing any option.
        Me.Close()
    End Sub

    Public Function SaveSummary()
    End Function

    Public Function SaveEntireProject()
    End Function

End Class
