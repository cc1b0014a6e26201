' Writes three weights (optimistic, expected, pessimistic) into the project's summary XML file,
' replacing its WeightTable element, and records in blSave whether that write happened. Callers
' set szDocPath, szProjectID, res and culture1 before showing the form, then read blSave once it
' closes.
Imports system.IO
Imports System.xml
Imports System.Resources
Public Class frmWeight
    Public bConnected As Boolean = False
    Public culture1 As System.Globalization.CultureInfo
    Public res As System.Resources.ResourceManager
    Public szProjectID As String
    Public szDocPath As String
    ''' <summary>
    ''' False after load or cancel; True only once the summary file has been saved.
    ''' </summary>
    Public blSave As Boolean

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        Try
            ' For example, "C:\Docs " and "P1" give "C:\Docs\P1_summary.xml".
            Dim szSummary As String = szDocPath.Trim + "\" + szProjectID + "_summary.xml"
            If File.Exists(szSummary) Then
                Dim xmlDoc_sum As XmlDocument
                xmlDoc_sum = XmlHelper.CreateXmlDocument()
                xmlDoc_sum.Load(szSummary)
                Dim rootNode As XmlNode = xmlDoc_sum.SelectSingleNode("/ProjectRoot")
                Dim WeightTableNodes As XmlNodeList = xmlDoc_sum.SelectNodes("/ProjectRoot/WeightTable")
                ' Only the first WeightTable is removed, so a file holding one still holds exactly
                ' one after saving.
                If WeightTableNodes.Count > 0 Then
                    xmlDoc_sum.DocumentElement.RemoveChild(WeightTableNodes.Item(0))
                End If

                Dim WeightTableNode As XmlNode = xmlDoc_sum.CreateElement("WeightTable")
                ' Stores the controls' raw text, not parsed numbers.
                Call XmlHelper.CreateAttribute(WeightTableNode, "Optimistic", numOptimistic.Text)
                Call XmlHelper.CreateAttribute(WeightTableNode, "Expected", numExpected.Text)
                Call XmlHelper.CreateAttribute(WeightTableNode, "Pessimistic", numPessmistic.Text)
                rootNode.AppendChild(WeightTableNode)

                xmlDoc_sum.Save(szSummary)
                blSave = True
            Else
                MessageBox.Show(res.GetString("MissingSummaryFile", culture1))
            End If
        Catch ex As Exception
            ' Failures are only reported; blSave stays False.
            kpmslib.SendPCInfo(bConnected, ex.ToString())
        End Try
        ' Runs after success, a missing file or an error alike.
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        blSave = False
        Me.Close()
    End Sub

    Private Sub frmWeight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blSave = False
    End Sub
End Class
