' Shows one grid row per task with its pessimistic, expected and optimistic durations and keeps
' column 2 as their weighted average. On load, init sizes and styles the grid for nCount rows,
' getWeight reads the weights from the project's summary XML, and rows are filled from the
' caller's 1-based task arrays and then overlaid with any PERTTable rows saved in that file.
' blInitial stays False until loading ends, so recalculation in gdPERT_CellChange only runs
' afterwards. The toolbar saves the grid back into the summary file, edits the weights, or hands
' the columns to a chart form; callers set nCount, the task arrays, szDocPath, szProjectID, res
' and culture1 before showing the form.
Option Explicit On 
Imports FlexCell
Imports System.Xml
Public Class frmPERTEntry
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed to kpmslib.SendPCInfo with each caught exception and handed on to the chart form.
    ''' </summary>
    Public bConnected As Boolean = False
    ''' <summary>
    ''' Number of tasks, which sets the grid's data rows; the szTaskNo to szEDuration arrays are
    ''' read from index 1 to nCount.
    ''' </summary>
    Public nCount As Integer
    Public szTaskNo(nCount) As String
    Public szTaskDesc(nCount) As String
    Public szDuration(nCount) As String
    Public szPDuration(nCount) As String
    Public szODuration(nCount) As String
    Public szEDuration(nCount) As String
    ''' <summary>
    ''' The arrays ending in 2 are replaced on load by the attribute arrays read from the PERTTable
    ''' nodes and are indexed from 0.
    ''' </summary>
    Public szTaskNo2(nCount) As String
    Public szTaskDesc2(nCount) As String
    Public szDuration2(nCount) As String
    Public szPDuration2(nCount) As String
    Public szODuration2(nCount) As String
    Public szEDuration2(nCount) As String
    Public culture1 As System.Globalization.CultureInfo
    Public res As Resources.ResourceManager
    Public szProjectID As String
    Public szDocPath As String
    ''' <summary>
    ''' Weights kept as text and converted on each recalculation; the optimistic and pessimistic
    ''' weights are both 1 and the expected weight is 4.
    ''' </summary>
    Private szOptimistic As String = "1"
    Private szExpected As String = "4"
    Private szPessimistic As String = "1"
    ''' <summary>
    ''' Becomes True only after the load handler finishes, so cell changes during loading do not
    ''' recompute column 2.
    ''' </summary>
    Private blInitial As Boolean = False


    Private Sub frmPERTEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            getWeight()
            Dim szFilePath As String
            Dim xmlDoc As XmlDocument
            Dim xmlNL As XmlNodeList
            Dim nRow, nIdx As Integer
            ' The summary file is named from the project ID inside the document folder; getWeight
            ' and SavePERT build the same path.
            szFilePath = szDocPath.Trim + "\" + szProjectID + "_summary.xml"
            If IO.File.Exists(szFilePath) Then
                xmlDoc = XmlHelper.CreateXmlDocument()
                xmlDoc.Load(szFilePath)
                xmlNL = xmlDoc.SelectNodes("/ProjectRoot/PERTTable")
                If xmlNL.Count > 0 Then
                    szTaskNo2 = XmlHelper.GetAttributeArray(xmlNL, "TaskNo")
                    szTaskDesc2 = XmlHelper.GetAttributeArray(xmlNL, "TaskDesc")
                    szDuration2 = XmlHelper.GetAttributeArray(xmlNL, "Duration")
                    szODuration2 = XmlHelper.GetAttributeArray(xmlNL, "ODuration")
                    szPDuration2 = XmlHelper.GetAttributeArray(xmlNL, "PDuration")
                    szEDuration2 = XmlHelper.GetAttributeArray(xmlNL, "EDuration")

                    ' Every task first takes the WBS values, as Rework gives them, and then its own
                    ' saved row, found by its task number, so the rows stay with their tasks when
                    ' tasks are added or deleted in the WBS. Arrays read from the file start at 0.
                    tsRefresh_Click(Nothing, Nothing)
                    For nRow = 1 To nCount
                        ' Array.IndexOf returns the first match, so if a task number is saved
                        ' twice the first saved row wins; a task with no saved row keeps the
                        ' values tsRefresh wrote.
                        nIdx = Array.IndexOf(szTaskNo2, szTaskNo(nRow))
                        If nIdx < 0 Then Continue For
                        gdPERT.Cell(nRow, 0).Text = szTaskNo2(nIdx)
                        gdPERT.Cell(nRow, 1).Text = szTaskDesc2(nIdx)
                        gdPERT.Cell(nRow, 2).Text = szDuration2(nIdx)
                        ' An empty saved duration falls back to the saved weighted average, so all
                        ' three columns are non-empty whenever Duration is.
                        If szPDuration2(nIdx) <> "" Then
                            gdPERT.Cell(nRow, 3).Text = szPDuration2(nIdx)
                        Else
                            gdPERT.Cell(nRow, 3).Text = szDuration2(nIdx)
                        End If
                        If szEDuration2(nIdx) <> "" Then
                            gdPERT.Cell(nRow, 4).Text = szEDuration2(nIdx)
                        Else
                            gdPERT.Cell(nRow, 4).Text = szDuration2(nIdx)
                        End If
                        If szODuration2(nIdx) <> "" Then
                            gdPERT.Cell(nRow, 5).Text = szODuration2(nIdx)
                        Else
                            gdPERT.Cell(nRow, 5).Text = szDuration2(nIdx)
                        End If
                    Next
                Else
                    ' The file exists but holds no PERTTable rows, so the grid is filled only from
                    ' the WBS arrays, as tsRefresh does.
                    For nRow = 1 To nCount
                        gdPERT.Cell(nRow, 0).Text = szTaskNo(nRow)
                        gdPERT.Cell(nRow, 1).Text = szTaskDesc(nRow)
                        gdPERT.Cell(nRow, 2).Text = szDuration(nRow)
                        If szPDuration(nRow) <> "" Then
                            gdPERT.Cell(nRow, 3).Text = szPDuration(nRow)
                        Else
                            gdPERT.Cell(nRow, 3).Text = szDuration(nRow)
                        End If
                        If szEDuration(nRow) <> "" Then
                            gdPERT.Cell(nRow, 4).Text = szEDuration(nRow)
                        Else
                            gdPERT.Cell(nRow, 4).Text = szDuration(nRow)
                        End If
                        If szODuration(nRow) <> "" Then
                            gdPERT.Cell(nRow, 5).Text = szODuration(nRow)
                        Else
                            gdPERT.Cell(nRow, 5).Text = szDuration(nRow)
                        End If
                    Next
                End If
            Else
                ' Without the summary file no rows are filled; the grid keeps the empty rows init
                ' made.
                MessageBox.Show(res.GetString("MissingSummaryFile", culture1))
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
        ' Set even after a caught exception, so later edits always trigger recalculation.
        blInitial = True

    End Sub
    Sub init()
        Try

            With gdPERT
                ' Unlocks and clears the old data area before Rows and Cols change, so nothing
                ' left from a previous fill stays locked or visible.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
                .Cols = 6
                ' Row 0 is the header, so nCount tasks need nCount + 1 rows.
                .Rows = nCount + 1
                .DisplayFocusRect = False
                .ExtendLastCol = True
                .AllowUserSort = False
                .FixedRowColStyle = FixedRowColStyleEnum.Flat
                .DefaultFont = New Font("Tahoma", 8)
                .BorderStyle = BorderStyleEnum.FixedSingle
                .BackColorFixed = Color.FromArgb(90, 158, 214)
                .BackColorFixedSel = Color.FromArgb(110, 180, 230)
                .BackColorBkg = Color.FromArgb(90, 158, 214)
                .BackColor1 = Color.FromArgb(231, 235, 247)
                .BackColor2 = Color.FromArgb(239, 243, 255)
                .CellBorderColorFixed = Color.Black
                .GridColor = Color.FromArgb(148, 190, 231)

                ' Column 0 holds the task number and gets no header text.
                .Cell(0, 1).Text = "Task"
                .Cell(0, 2).Text = "Weighted Average Duration"
                .Cell(0, 3).Text = "Permissistic"
                .Cell(0, 4).Text = "Expected"
                .Cell(0, 5).Text = "Optimistic"

                .Column(1).CellType = CellTypeEnum.TextBox
                .Column(2).CellType = CellTypeEnum.TextBox
                .Column(3).CellType = CellTypeEnum.TextBox
                .Column(4).CellType = CellTypeEnum.TextBox
                .Column(5).CellType = CellTypeEnum.TextBox

                ' Columns 2 to 5 take only decimal numbers with two decimal places, which keeps
                ' the Convert.ToDecimal calls in gdPERT_CellChange fed with numeric text.
                .Column(2).Mask = MaskEnum.DoubleMask
                .Column(2).DecimalLength = 2
                .Column(3).Mask = MaskEnum.DoubleMask
                .Column(3).DecimalLength = 2
                .Column(4).Mask = MaskEnum.DoubleMask
                .Column(4).DecimalLength = 2
                .Column(5).Mask = MaskEnum.DoubleMask
                .Column(5).DecimalLength = 2

                .Column(1).Width = 240
                .Column(2).Width = 150
                .Column(3).Width = 80
                .Column(4).Width = 80
                .Column(5).Width = 80
                ' Columns 0 to 2 stay in view when the duration columns scroll sideways.
                .FrozenCols = 3

                ' Locks the task and weighted-average columns, so users can edit only columns 3 to
                ' 5 and column 2 changes only through recalculation.
                .Range(1, 1, .Rows - 1, 2).Locked = True
            End With
            gdPERT.ScrollBars = ScrollBarsEnum.Both
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only the first WeightTable node is used. If there is none, the weights keep their earlier
    ''' values, which start at the usual PERT weights 1, 4 and 1.
    ''' </summary>
    Private Sub getWeight()
        Try
            ' Same summary file that the load handler and SavePERT use.
            Dim szFilePath As String = szDocPath.Trim + "\" + szProjectID + "_summary.xml"
            Dim xmlDoc As XmlDocument
            Dim xmlNL As XmlNodeList

            If IO.File.Exists(szFilePath) Then
                xmlDoc = XmlHelper.CreateXmlDocument()
                xmlDoc.Load(szFilePath)
                xmlNL = xmlDoc.SelectNodes("/ProjectRoot/WeightTable")
                If xmlNL.Count > 0 Then
                    Dim szOptimistic2(), szExpected2(), szPessimistic2() As String
                    szOptimistic2 = XmlHelper.GetAttributeArray(xmlNL, "Optimistic")
                    szExpected2 = XmlHelper.GetAttributeArray(xmlNL, "Expected")
                    szPessimistic2 = XmlHelper.GetAttributeArray(xmlNL, "Pessimistic")
                    ' Index 0 is the first WeightTable node; later nodes are ignored.
                    szOptimistic = szOptimistic2(0)
                    szExpected = szExpected2(0)
                    szPessimistic = szPessimistic2(0)

                    Exit Sub
                End If
            Else
                ' The missing-file message is shown here as well as in the load handler.
                MessageBox.Show(res.GetString("MissingSummaryFile", culture1))
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub

    Private Sub tsPERT_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsPERT.ItemClicked
        ' The action depends on the clicked item's position in the tool strip (0 save, 1 weights,
        ' 2 chart), so reordering the items changes what each one does.
        Dim nIdx As Integer = tsPERT.Items.IndexOf(e.ClickedItem)
        Select Case nIdx
            Case 0
                SavePERT()
            Case 1
                Dim frmNew As New frmWeight
                ' The dialog opens showing the current weights as text.
                frmNew.numPessmistic.Text = szPessimistic
                frmNew.numExpected.Text = szExpected
                frmNew.numOptimistic.Text = szOptimistic
                frmNew.szDocPath = szDocPath
                frmNew.szProjectID = szProjectID
                frmNew.res = res
                frmNew.culture1 = culture1

                frmNew.ShowDialog()
                ' New weights work out every row's average again.
                If frmNew.blSave Then
                    szOptimistic = frmNew.numOptimistic.Text
                    szExpected = frmNew.numExpected.Text
                    szPessimistic = frmNew.numPessmistic.Text
                    For nRow As Integer = 1 To gdPERT.Rows - 1
                        ' Calls the change handler directly for each row; it reads only e.Row, so
                        ' the column number given has no effect.
                        gdPERT_CellChange(gdPERT, New FlexCell.Grid.CellChangeEventArgs(nRow, 2))
                    Next
                End If
            Case 2
                Dim frmNew As New frmPERTChart
                Dim nRow As Integer

                frmNew.bConnected = bConnected
                frmNew.szDocPath = szDocPath
                frmNew.szProjectID = szProjectID
                frmNew.res = res
                frmNew.culture1 = culture1
                ' nTotal counts the data rows, but the chart arrays are filled from index 0, so
                ' grid row n goes to index n - 1.
                frmNew.nTotal = gdPERT.Rows - 1
                ReDim frmNew.szDuration(frmNew.nTotal)
                ReDim frmNew.szPDuration(frmNew.nTotal)
                ReDim frmNew.szEDuration(frmNew.nTotal)
                ReDim frmNew.szODuration(frmNew.nTotal)
                ReDim frmNew.szTaskNo(frmNew.nTotal)
                For nRow = 0 To nCount - 1
                    frmNew.szTaskNo(nRow) = gdPERT.Cell(nRow + 1, 0).Text
                    frmNew.szDuration(nRow) = gdPERT.Cell(nRow + 1, 2).Text
                    frmNew.szPDuration(nRow) = gdPERT.Cell(nRow + 1, 3).Text
                    frmNew.szEDuration(nRow) = gdPERT.Cell(nRow + 1, 4).Text
                    frmNew.szODuration(nRow) = gdPERT.Cell(nRow + 1, 5).Text
                Next
                frmNew.ShowDialog()

        End Select
    End Sub

    Private Sub gdPERT_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles gdPERT.CellChange
        ' Recalculates only once all three durations hold text; any empty one leaves column 2 as
        ' it was.
        If blInitial And gdPERT.Cell(e.Row, 3).Text <> "" And gdPERT.Cell(e.Row, 4).Text <> "" And gdPERT.Cell(e.Row, 5).Text <> "" Then
            With gdPERT
                ' Weighted average (P*wP + E*wE + O*wO) / (wP + wE + wO); with weights 1, 4, 1 and
                ' P=10, E=6, O=2 this gives (10 + 24 + 2) / 6 = 6. Weights summing to zero raise a
                ' division error here.
                .Cell(e.Row, 2).Text = ((Convert.ToDecimal(.Cell(e.Row, 3).Text) * Convert.ToDecimal(szPessimistic)) + (Convert.ToDecimal(.Cell(e.Row, 4).Text) * Convert.ToDecimal(szExpected)) + (Convert.ToDecimal(.Cell(e.Row, 5).Text) * Convert.ToDecimal(szOptimistic))) / (Convert.ToDecimal(szOptimistic) + Convert.ToDecimal(szPessimistic) + Convert.ToDecimal(szExpected))
            End With
        End If
    End Sub

    Private Sub SavePERT()
        Try
            Dim szFilePath As String
            Dim xmlDoc As XmlDocument
            Dim xmlNode As XmlNode
            Dim nRow As Integer
            Dim xmlRootNode As XmlNode
            Dim xmlNL As XmlNodeList

            szFilePath = szDocPath.Trim + "\" + szProjectID + "_summary.xml"
            If IO.File.Exists(szFilePath) Then
                xmlDoc = XmlHelper.CreateXmlDocument()
                xmlDoc.Load(szFilePath)
                xmlRootNode = xmlDoc.SelectSingleNode("/ProjectRoot")
                xmlNL = xmlDoc.SelectNodes("/ProjectRoot/PERTTable")
                If xmlNL.Count > 0 Then
                    ' Removes every saved PERTTable row first, so the file ends up holding exactly
                    ' the grid's current rows.
                    For nRow = 0 To xmlNL.Count - 1
                        xmlDoc.DocumentElement.RemoveChild(xmlNL.Item(nRow))
                    Next
                End If
                ' One element per data row, in grid order, appended at the end of ProjectRoot;
                ' other children such as WeightTable stay as they are.
                For nRow = 1 To gdPERT.Rows - 1
                    xmlNode = xmlDoc.CreateElement("PERTTable")
                    XmlHelper.CreateAttribute(xmlNode, "TaskNo", gdPERT.Cell(nRow, 0).Text)
                    XmlHelper.CreateAttribute(xmlNode, "TaskDesc", gdPERT.Cell(nRow, 1).Text)
                    XmlHelper.CreateAttribute(xmlNode, "Duration", gdPERT.Cell(nRow, 2).Text)
                    XmlHelper.CreateAttribute(xmlNode, "EDuration", gdPERT.Cell(nRow, 4).Text)
                    XmlHelper.CreateAttribute(xmlNode, "PDuration", gdPERT.Cell(nRow, 3).Text)
                    XmlHelper.CreateAttribute(xmlNode, "ODuration", gdPERT.Cell(nRow, 5).Text)
                    xmlRootNode.AppendChild(xmlNode)
                Next
                ' Overwrites the summary file in place; when it does not exist, nothing is
                ' written.
                xmlDoc.Save(szFilePath)
            Else
                MessageBox.Show(res.GetString("MissingSummaryFile", culture1))
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Resets every row to the WBS values and discards unsaved edits. Column 2 takes Duration as
    ''' given rather than recalculating it, and an empty P, E or O value falls back to Duration.
    ''' </summary>
    Private Sub tsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRefresh.Click
        Dim nRow As Integer
        For nRow = 1 To nCount
            gdPERT.Cell(nRow, 0).Text = szTaskNo(nRow)
            gdPERT.Cell(nRow, 1).Text = szTaskDesc(nRow)
            gdPERT.Cell(nRow, 2).Text = szDuration(nRow)
            If szPDuration(nRow) <> "" Then
                gdPERT.Cell(nRow, 3).Text = szPDuration(nRow)
            Else
                gdPERT.Cell(nRow, 3).Text = szDuration(nRow)
            End If
            If szEDuration(nRow) <> "" Then
                gdPERT.Cell(nRow, 4).Text = szEDuration(nRow)
            Else
                gdPERT.Cell(nRow, 4).Text = szDuration(nRow)
            End If
            If szODuration(nRow) <> "" Then
                gdPERT.Cell(nRow, 5).Text = szODuration(nRow)
            Else
                gdPERT.Cell(nRow, 5).Text = szDuration(nRow)
            End If
        Next
    End Sub
End Class
