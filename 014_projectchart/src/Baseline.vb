' Dialog that lists baseline dates read from a project's summary XML and lets the user save or
' clear one. The caller runs LoadBaselines to fill the combo, shows the form, then reads nReturn,
' szBaseline and bSummary after it closes. Picking a combo item copies it into the text box, and
' the buttons take the text box value.
Imports System.IO
Imports System.Xml
Imports System.Globalization
Imports System.Resources


Public Class Baseline
    Public bSummary As Boolean = True
    Public culture1 As CultureInfo
    Public res As ResourceManager
    ''' <summary>
    ''' 0 means cancel, 1 clear and 2 save; it is set just before the form closes.
    ''' </summary>
    Public nReturn As Integer = 0
    Public szBaseline As String
    Public bConnected As Boolean = False
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        bSummary = rbSummary.Checked
        nReturn = 2 'Save
        ' Unlike Clear, Save accepts an empty baseline text.
        szBaseline = txtBaseline.Text
        Close()
    End Sub

    Private Sub btClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClear.Click
        If (txtBaseline.Text = "") Then
            ' res and culture1 are read here, so the caller assigns them before the user can click
            ' Clear.
            MessageBox.Show(res.GetString("ChooseBaseline", culture1))
            Exit Sub
        End If
        bSummary = rbSummary.Checked
        nReturn = 1 'Clear
        szBaseline = txtBaseline.Text
        Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Cancel leaves bSummary and szBaseline at their earlier values.
        nReturn = 0
        Close()
    End Sub

    Private Sub Baseline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbSummary.Checked = True
    End Sub
    Public Sub LoadBaselines(ByVal szDataPath As String, ByVal szProjectID As String)
        Try
            ' When the data path ends in the project ID, trim it back to the parent folder so the
            ' ID isn't doubled below; "C:\Data\P1\" with ID "P1" becomes "C:\Data\" and then
            ' "C:\Data\P1\P1_summary.xml".
            Dim szTrimmedPath As String = szDataPath.TrimEnd("\"c)
            Dim nLastIndex As Integer = szTrimmedPath.Length - szProjectID.Length
            ' The backslash check makes the ID match a whole folder name, so "C:\Data\XP1" with ID
            ' "P1" is left unchanged.
            If nLastIndex > 0 And szProjectID <> "" AndAlso szTrimmedPath.EndsWith(szProjectID) AndAlso szTrimmedPath(nLastIndex - 1) = "\"c Then
                szDataPath = szDataPath.Substring(0, nLastIndex)
            End If


            'Delete all combos 
            For i As Integer = 0 To cbBaseline.Items.Count - 1
                ' Each pass removes the first item, so Count passes empty the list.
                If cbBaseline.Items.Count > 0 Then
                    cbBaseline.Items.RemoveAt(0)
                End If
            Next

            Dim xmlDoc As XmlDocument = XmlHelper.CreateXmlDocument
            Dim baselineSummaryNodes As XmlNodeList
            Dim rootNode As XmlNode
            Dim attrValues3() As String

            ' The path is joined directly, so szDataPath should end in a backslash; the trimmed
            ' form always does.
            Dim szSummaryFile As String = szDataPath + szProjectID + "\" + szProjectID + "_summary.xml"


            If (System.IO.File.Exists(szSummaryFile)) Then

                xmlDoc.Load(szSummaryFile)
                rootNode = xmlDoc.SelectSingleNode("/ProjectRoot")
                baselineSummaryNodes = xmlDoc.SelectNodes("/ProjectRoot/BaselineSummary")
                attrValues3 = XmlHelper.GetAttributeArray(baselineSummaryNodes, "BaseLineDate")
                If baselineSummaryNodes.Count > 0 Then
                    For i As Integer = 0 To baselineSummaryNodes.Count - 1
                        ' Nodes with an empty BaseLineDate add no combo entry.
                        If Not (attrValues3(i) = "") Then
                            cbBaseline.Items.Add(attrValues3(i))
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            ' Any failure, such as malformed XML, goes to SendPCInfo, and the combo may stay
            ' partly filled.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub


    Private Sub cbBaseline_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBaseline.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on a user choice, so setting the selection from code
        ' leaves the text box alone.
        txtBaseline.Text = cbBaseline.SelectedItem.ToString
    End Sub
End Class
