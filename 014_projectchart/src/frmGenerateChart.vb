''' <summary>
''' Dialog that records a chart choice, which its caller reads from nValue and bGenerate after the
''' form closes. Generate turns the selected radio button into a code from 0 to 3, or 4 when the
''' non-PERT box is ticked. Cancel clears bGenerate and resets the code to 4.
''' </summary>
Public Class frmGenerateChart
    Public nValue As Integer = 4
    Public bGenerate As Boolean = False
    Private Sub btGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGenerate.Click
        If rbExpected.Checked Then
            nValue = 1
        End If
        If rbWeightedAverage.Checked Then
            nValue = 0
        End If
        If rbOptimistic.Checked Then
            nValue = 2
        End If
        If rbPessimistic.Checked Then
            nValue = 3
        End If
        ' This check comes last, so a ticked non-PERT box overrides any radio choice.
        If chkNOTPERT.Checked Then
            nValue = 4
        End If
        bGenerate = True
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        bGenerate = False
        nValue = 4
        Me.Close()
    End Sub

    Private Sub chkPERT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPERT.CheckedChanged
        ' The two boxes set each other, which keeps them opposite. The nested event stops because
        ' the reassignment makes no further change.
        If chkPERT.Checked Then
            gpPERT.Enabled = True
            chkNOTPERT.Checked = False
        Else
            gpPERT.Enabled = False
            chkNOTPERT.Checked = True
        End If
    End Sub

    Private Sub chkNOTPERT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNOTPERT.CheckedChanged
        If chkNOTPERT.Checked Then
            gpPERT.Enabled = False
            chkPERT.Checked = False
        Else
            chkPERT.Checked = True
        End If
    End Sub

    Private Sub frmGenerateChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkNOTPERT.Checked = True
        chkPERT.Checked = False
        gpPERT.Enabled = False

    End Sub
End Class
