' Edits a project's costs in three FlexCell grids: gridRunningCost holds monthly cost lines in
' three categories with a totals block in rows 1 to 6, gridCost shows one variance row per month,
' and gridAssetCost lists asset items. init either builds the grids from the project's expected
' dates or loads them from the _cost, _cost2 and _cost3 XML files. GetSubTotalRow then records
' each category's first row and Subtotal row. Those row numbers drive the subtotal and variance
' cells, which the GetCellText handlers produce and the CellChange handlers refresh. SaveData
' writes the files and, online, zips and uploads them, and Timer1_Tick finishes the upload and
' releases the record lock.
Imports System.IO
Imports System.Xml
Imports System.Net
Imports FlexCell
''' <summary>
''' Callers fill the public fields before calling init or SaveData. szDocPath and szProjectID build
''' every local file name, and szCurrentMode chooses the offline path when it equals "Offline".
''' szHttpPath prefixes each server call, and res with culture1 supplies every message text shown
''' here.
''' </summary>
Public Class uctlprojectcost
    Public bConnected As Boolean = False
    ''' <summary>
    ''' Read only by GetRiskTotal, which copies it into Total Risk Contingency Cost at row 5, column
    ''' 2 of gridRunningCost.
    ''' </summary>
    Public dRiskTotal As Double
    Public szProjectID As String
    Public szProjectName As String
    Public szDocPath As String
    Public szLoginID As String
    Public szCurrentMode As String
    Public szHttpPath As String
    Public culture1 As System.Globalization.CultureInfo
    Public res As System.Resources.ResourceManager
    Public resFile As String
    ''' <summary>
    ''' SaveData reads element 3 only. A value of "1" lets an online save go ahead when no local
    ''' _cost.xml exists yet, and no other element is read in this class.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' When False, init leaves the grids as they are. With no local _cost.xml it still relocates
    ''' the category rows and resets the two variance boxes, and the risk file is read only when
    ''' True.
    ''' </summary>
    Public blRefresh As Boolean

    Private ws As jaltavan.UploadFile.BufferedUpload
    ''' <summary>
    ''' The suffixes pair files with grids: _cost.xml with gridCost, _cost2.xml with gridRunningCost
    ''' and _cost3.xml with gridAssetCost, each after the project ID. Retrieve swaps the suffix by
    ''' cutting szExtension.Length characters off the chosen name, so szExtension must stay the tail
    ''' of that name.
    ''' </summary>
    Private szExtension As String = "_cost.xml"
    Private szExtension2 As String = "_cost2.xml"
    ''' <summary>
    ''' Hold the first row and the Subtotal row of each category in gridRunningCost, and only
    ''' GetSubTotalRow sets them. A category's items are the rows from nTop up to but not including
    ''' nIndex. On the layout init builds, the pairs are 9/14, 16/19 and 21/26.
    ''' </summary>
    Private nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3 As Integer
    ''' <summary>
    ''' Row of gridRunningCost that carries the month headers. Category rows start just below it,
    ''' and both GetCellText and CellChange treat only rows past it as cost lines.
    ''' </summary>
    Private nPointer As Integer = 8
    Private szExtension3 As String = "_cost3.xml"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub uctlprojectcost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Polls the upload that SaveData started until its state is Complete or Failed, then turns
    ''' itself off so the steps below run once. The server-side unzip and the three copies run in
    ''' either state. A failed copy shows its message without stopping the rest. The record that
    ''' SaveData locked with "1" is released with "0", and the Success or Failure box appears only
    ''' when that release returns True.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim bResult As Boolean
        Dim szFileName, szFileName2, szFileName3, szZipFile, szErrMsg, szLockErrMsg As String
        If ws.State = jaltavan.UploadFile.UploadState.Complete Or ws.State = jaltavan.UploadFile.UploadState.Failed Then
            Timer1.Enabled = False
            szFileName = szProjectID & szExtension
            szFileName2 = szProjectID & szExtension2
            szFileName3 = szProjectID & szExtension3
            ' Must match the archive name SaveData wrote and uploaded.
            szZipFile = szProjectID & "_cost.zip"
            Try
                ' The three copies run only when unzipping returns True; a False result skips them
                ' without a message.
                If UnCompressFile(szHttpPath, szZipFile, szErrMsg) = True Then
                    If CopyFileToFolder(szHttpPath, 2, szFileName, szErrMsg) = False Then
                        MessageBox.Show(szErrMsg)
                    End If
                    If CopyFileToFolder(szHttpPath, 2, szFileName2, szErrMsg) = False Then
                        MessageBox.Show(szErrMsg)
                    End If
                    If CopyFileToFolder(szHttpPath, 2, szFileName3, szErrMsg) = False Then
                        MessageBox.Show(szErrMsg)
                    End If
                End If
            Catch ex As Exception
                ' An exception here is reported, and the cursor reset and the unlock below still
                ' run.
                SendPCInfo(bConnected, ex.ToString)
            End Try

            ' Restores the cursor that SaveData switched to WaitCursor before starting the upload.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            bResult = LockRecord("cost", "0", szHttpPath, szProjectID, szLockErrMsg)
            If bResult = True Then
                System.Windows.Forms.MessageBox.Show(IIf(ws.State = jaltavan.UploadFile.UploadState.Complete, "Success", "Failure"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds or loads the three grids for the current project. With no local _cost.xml and
    ''' blRefresh set, it lays out fresh grids whose month span comes from the summary file's
    ''' expected start and completion dates. With a local file and blRefresh set, it styles the
    ''' grids and loads the three saved files. It then relocates the category rows, and with
    ''' blRefresh it fills Total Risk Contingency Cost from the _risk.xml file. The offline and
    ''' online branches run the same steps, and any exception goes to SendPCInfo.
    ''' </summary>
    Public Sub init()
        Dim dtstartdate As Date
        Dim dtenddate As Date
        Dim iTotalMonth As Long
        Dim szFileName, szFileName2, szFileName3, szFileName4, szFileName5 As String
        Dim xmlSummary As System.Xml.XmlDocument
        Dim xmlNodelist As System.Xml.XmlNodeList
        Dim attr1() As String
        Dim attr2() As String

        ' Declared Long, so the running risk sum is rounded back to a whole number each time a
        ' Double is added to it.
        Dim nTotalRiskCost As Long

        Dim xmlRiskData As System.Xml.XmlDocument
        Dim xmlRiskNode As System.Xml.XmlNodeList


        Try

            szFileName = szDocPath.Trim & "\" & szProjectID & szExtension
            szFileName2 = szDocPath.Trim & "\" & szProjectID & szExtension2
            szFileName3 = szDocPath.Trim & "\" & szProjectID & szExtension3
            szFileName4 = szDocPath.Trim & "\" & szProjectID & "_risk.xml"
            ' Download needs the server, so its button is disabled in offline mode.
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)

            If szCurrentMode = "Offline" Then
                If System.IO.File.Exists(szFileName) = False Then
                    If blRefresh = True Then
                        szFileName5 = szDocPath.Trim & "\" & szProjectID & "_summary.xml"
                        If System.IO.File.Exists(szFileName5) = False Then
                            ' Without the summary file the span falls back to now and one month
                            ' later. DateDiff then gives 1, plus 1 makes 2, and the five-month
                            ' minimum below raises that to 5.
                            System.Windows.Forms.MessageBox.Show(res.GetString("UnableReadExpecteddate", culture1))
                            dtstartdate = Now()
                            dtenddate = Now().AddMonths(1)
                        Else

                            xmlSummary = CreateXmlDocument()
                            xmlSummary.Load(szFileName5)
                            ' Only element 0 of each attribute array is used. A date that
                            ' Convert.ToDateTime cannot parse throws into the outer Catch before
                            ' any grid is touched.
                            xmlNodelist = xmlSummary.SelectNodes("/ProjectRoot/ProjectTable")
                            attr1 = GetAttributeArray(xmlNodelist, "ExpectedStartDate")
                            attr2 = GetAttributeArray(xmlNodelist, "ExpectedCompletionDate")
                            dtstartdate = Convert.ToDateTime(attr1(0))
                            dtenddate = Convert.ToDateTime(attr2(0))

                        End If
                        ' DateDiff with Month counts calendar month boundaries crossed and ignores
                        ' the day. The +1 makes the span inclusive: a start in month 1 and
                        ' completion in month 3 of the same year gives 2 + 1 = 3 months, whatever
                        ' the days.
                        iTotalMonth = DateDiff(DateInterval.Month, dtstartdate, dtenddate)
                        iTotalMonth = iTotalMonth + 1

                        ' Unlocks and then clears the data area of the asset grid from row 1 and
                        ' column 1, so the headers below go into an empty grid.
                        gridAssetCost.Range(1, 1, gridAssetCost.Rows - 1, gridAssetCost.Cols - 1).Locked = False
                        gridAssetCost.Range(1, 1, gridAssetCost.Rows - 1, gridAssetCost.Cols - 1).ClearAll()
                        ' Column 0 stays fixed, and columns 1 to 5 hold Item No., Description,
                        ' Category, Cost and Remarks. Cost in column 4 is the column that Total
                        ' Asset Cost sums in gridRunningCost_GetCellText.
                        gridAssetCost.Cols = 6

                        gridAssetCost.DisplayFocusRect = False
                        gridAssetCost.ExtendLastCol = True
                        gridAssetCost.FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        gridAssetCost.DefaultFont = New Font("Tahoma", 8)
                        gridAssetCost.BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        gridAssetCost.BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        gridAssetCost.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        gridAssetCost.BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        gridAssetCost.BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        gridAssetCost.BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        gridAssetCost.CellBorderColorFixed = Color.Black
                        gridAssetCost.GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                        gridAssetCost.Cell(0, 1).Text = "Item No."
                        gridAssetCost.Cell(0, 2).Text = "Description"
                        gridAssetCost.Cell(0, 3).Text = "Category"
                        gridAssetCost.Cell(0, 4).Text = "Cost"
                        gridAssetCost.Cell(0, 5).Text = "Remarks"
                        gridAssetCost.Column(1).CellType = FlexCell.CellTypeEnum.Textbox
                        gridAssetCost.Column(2).CellType = FlexCell.CellTypeEnum.Textbox
                        gridAssetCost.Column(3).CellType = FlexCell.CellTypeEnum.ComboBox
                        gridAssetCost.Column(4).CellType = FlexCell.CellTypeEnum.Textbox
                        gridAssetCost.Column(4).Mask = FlexCell.MaskEnum.Numeric
                        gridAssetCost.Column(4).DecimalLength = 2
                        gridAssetCost.Column(1).Width = 150
                        gridAssetCost.Column(2).Width = 200
                        gridAssetCost.Column(3).Width = 150
                        gridAssetCost.Column(4).Width = 150
                        gridAssetCost.Column(5).Width = 250

                        ' The Category combo gets a fixed list. The list is cleared first, so
                        ' repeated init calls do not duplicate its entries.
                        Dim cmbItems As System.Windows.Forms.ListBox.ObjectCollection = gridAssetCost.ComboBox(3).Items
                        cmbItems.Clear()
                        cmbItems.Add("Hardware")
                        cmbItems.Add("Software")
                        cmbItems.Add("Peripherials")
                        cmbItems.Add("Telephone Equipment")
                        cmbItems.Add("Installation Tools")

                        With gridRunningCost
                            ' Fewer than five months is raised to five. This keeps column 5, where
                            ' the two budget values sit, inside the grid; with one month, Cols
                            ' would be 4. The raised value also sizes gridCost below.
                            If iTotalMonth < 5 Then iTotalMonth = 5
                            ' An earlier project's rows and columns go with their labels and locks.
                            .Rows = 1
                            .Cols = 1
                            ' Column 0 holds category names, column 1 item names, and columns 2 to
                            ' iTotalMonth + 1 the months, followed by one trailing column that is
                            ' locked below. Five months gives 8 columns, with months in columns 2
                            ' to 6 and column 7 locked.
                            .Cols = iTotalMonth + 3
                            ' Thirty rows give indexes 0 to 29, and 29 is the last row the layout
                            ' below uses (nPointer + 21).
                            .Rows = 30
                            .DisplayFocusRect = False
                            .ExtendLastCol = True
                            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                            .DefaultFont = New Font("Tahoma", 8)
                            .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                            .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                            .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                            .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                            .CellBorderColorFixed = Color.Black
                            .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                            .Column(0).Alignment = FlexCell.AlignmentEnum.CenterStack
                            Dim iRow As Integer = nPointer
                            Dim iColumn As Integer = 1

                            ' Rows 1 to 6 form the totals block, with labels in column 1 and
                            ' values in column 2. Rows 1 to 4 and row 6 are computed in
                            ' gridRunningCost_GetCellText. Row 5 holds whatever init or
                            ' GetRiskTotal writes there.
                            .Cell(1, 1).Text = "Accumulated Resources Cost"
                            .Cell(2, 1).Text = "Accumulated Overhead Cost"
                            .Cell(3, 1).Text = "Accumulated Project Specific Cost"
                            .Cell(4, 1).Text = "Total Asset Cost"
                            .Cell(5, 1).Text = "Total Risk Contingency Cost"
                            .Cell(6, 1).Text = "Total Project Cost"

                            ' The two budgets are typed into column 5 beside these labels. Budget
                            ' At Completion (1, 5) feeds the project variance boxes, and Project
                            ' Monthly Budget (2, 5) feeds every gridCost row.
                            .Cell(1, 4).Text = "Budget At Completion"
                            .Cell(2, 4).Text = "Project Monthly Budget"

                            ' After these locks and the column locks further down, rows 1 to 6
                            ' stay editable only in column 2 and, for rows 1 and 2, in columns 4
                            ' and 5. Row 7 is fully locked.
                            .Range(1, 2, 6, 2).BackColor = Color.Yellow
                            .Range(1, 3, 6, 3).Locked = True
                            .Range(1, 5, 2, 5).BackColor = Color.Yellow
                            .Range(3, 4, 6, 4).Locked = True
                            .Range(3, 5, 6, 5).Locked = True
                            .Range(1, 6, 6, iTotalMonth + 1).Locked = True
                            .Row(7).Locked = True

                            ' Each category name goes in column 0 of its first item row.
                            ' GetSubTotalRow finds nTop by that label and the Subtotal row by the
                            ' column 1 text, so these strings must match the ones it compares.
                            ' With nPointer 8, the Resources items are rows 9 to 13, the Subtotal
                            ' is row 14 and row 15 is a locked gap.
                            .Cell(iRow + 1, iColumn - 1).Text = "Resources Costs"
                            .Cell(iRow + 1, iColumn).Text = "Salary"
                            .Cell(iRow + 2, iColumn).Text = "Benefits"
                            .Cell(iRow + 3, iColumn).Text = "Overtime Payment"
                            .Cell(iRow + 4, iColumn).Text = "Temporary Staff"
                            .Cell(iRow + 5, iColumn).Text = "Outsoucing Contract"
                            .Cell(iRow + 6, iColumn).Text = "Subtotal"
                            .Row(iRow + 6).Locked = True
                            .Row(iRow + 7).Locked = True

                            ' Overhead items fill rows 16 to 18, the Subtotal is row 19 and row 20
                            ' is locked.
                            .Cell(iRow + 8, iColumn - 1).Text = "Overhead Costs"
                            .Cell(iRow + 8, iColumn).Text = "Office Supplies"
                            .Cell(iRow + 9, iColumn).Text = "Premises (Rent/Utilites)"
                            .Cell(iRow + 10, iColumn).Text = "Support Services"
                            .Cell(iRow + 11, iColumn).Text = "Subtotal"
                            .Row(iRow + 11).Locked = True
                            .Row(iRow + 12).Locked = True


                            ' Project specific items fill rows 21 to 25, the Subtotal is row 26
                            ' and rows 27 to 29 are locked.
                            .Cell(iRow + 13, iColumn - 1).Text = "Project Specific Costs"
                            .Cell(iRow + 13, iColumn).Text = "Travel"
                            .Cell(iRow + 14, iColumn).Text = "Meals"
                            .Cell(iRow + 15, iColumn).Text = "Meeting Cost"
                            .Cell(iRow + 16, iColumn).Text = "Print Production/Photocoping"
                            .Cell(iRow + 17, iColumn).Text = "Others"
                            .Cell(iRow + 18, iColumn).Text = "Subtotal"
                            .Row(iRow + 18).Locked = True
                            .Row(iRow + 19).Locked = True

                            .Row(iRow + 20).Locked = True
                            .Row(iRow + 21).Locked = True

                            Dim dt As Date = dtstartdate
                            ' Headers are month/year without zero padding, one month per column
                            ' starting at dtstartdate: a start in month 11 gives 11/Y, 12/Y and
                            ' then 1/Y+1. Each month column also gets a numeric mask with two
                            ' decimals.
                            For iCnt As Integer = 1 To iTotalMonth
                                .Cell(iRow, iCnt + 1).Text = Month(dt).ToString & "/" & Year(dt).ToString
                                dt = dt.AddMonths(1)
                                .Column(iCnt + 1).Mask = FlexCell.MaskEnum.Numeric
                                .Column(iCnt + 1).DecimalLength = 2
                            Next
                            .Column(0).Width = 200
                            ' Locks rows 7 and 8 from column 1 through the last month, so the gap
                            ' row and the month headers cannot be typed over.
                            .Range(iRow - 1, 1, iRow, iTotalMonth + 1).Locked = True
                            .Column(iColumn).Locked = True
                            .Column(1).Width = 150
                            .Column(4).Width = 150
                            ' The trailing column stays locked, and
                            ' AddColumnToolStripMenuItem_Click checks for this lock on the last
                            ' column before it inserts a month.
                            .Column(.Cols - 1).Locked = True
                        End With

                        With gridCost
                            ' gridCost row r stands for the month in gridRunningCost column r + 1.
                            ' Rows = months + 2 leaves header row 0, one row per month and one
                            ' spare row at the bottom. AddColumnToolStripMenuItem_Click relies on
                            ' that spare row when it labels row Rows - 2.
                            .Cols = 5

                            If iTotalMonth < 5 Then
                                iTotalMonth = 5
                            End If
                            .Rows = iTotalMonth + 2
                            .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                            .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()

                            .DisplayFocusRect = False
                            .ExtendLastCol = True
                            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                            .DefaultFont = New Font("Tahoma", 8)
                            .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                            .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                            .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                            .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                            .CellBorderColorFixed = Color.Black
                            .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                            ' Columns 2 and 3 are filled by gridCost_GetCellText, and column 4 is
                            ' free text.
                            .Cell(0, 1).Text = "Month"
                            .Cell(0, 2).Text = "Variance Amount"
                            .Cell(0, 3).Text = "Variance Percentage"
                            .Cell(0, 4).Text = "Remarks"
                            .Column(1).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(2).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(3).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(4).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(2).Mask = FlexCell.MaskEnum.Numeric
                            .Column(3).Mask = FlexCell.MaskEnum.Numeric
                            .Column(2).DecimalLength = 2
                            .Column(1).Width = 140
                            .Column(2).Width = 100
                            .Column(3).Width = 100
                            .Column(3).Width = 100

                            Dim dt As Date = dtstartdate

                            For iCnt As Integer = 1 To iTotalMonth
                                ' These labels repeat the gridRunningCost headers, so each
                                ' gridCost row lines up with its month column.
                                .Cell(iCnt, 1).Text = Month(dt).ToString & "/" & Year(dt).ToString
                                dt = dt.AddMonths(1)
                            Next
                            .Column(1).Locked = True


                        End With
                    End If

                    ' Locates the category rows on the grid as it now stands. After the fresh
                    ' layout this yields 9/14, 16/19 and 21/26, which the subtotal and variance
                    ' cells depend on.
                    GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)
                    ' The variance boxes are reset here. The CellChange handlers recompute them
                    ' once a budget or cost is entered.
                    txtProjectBudgetPercentage.Text = "0.00%"
                    txtProjectVariance.Text = "0"

                ElseIf blRefresh = True Then

                    ' With saved files present, only styling and a starting size are set here, and
                    ' the contents come from the files loaded below.
                    With gridCost
                        .Cols = 5
                        .Rows = 2

                        .DisplayFocusRect = False
                        .ExtendLastCol = True
                        .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        .DefaultFont = New Font("Tahoma", 8)
                        .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        .CellBorderColorFixed = Color.Black
                        .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                    End With
                    With gridRunningCost
                        .Cols = 20

                        .DisplayFocusRect = False
                        .ExtendLastCol = True
                        .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        .DefaultFont = New Font("Tahoma", 8)
                        .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        .CellBorderColorFixed = Color.Black
                        .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                    End With


                    With gridAssetCost
                        .Cols = 6

                        .DisplayFocusRect = False
                        .ExtendLastCol = True
                        .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        .DefaultFont = New Font("Tahoma", 8)
                        .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        .CellBorderColorFixed = Color.Black
                        .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                    End With

                    ' The asset and running-cost grids are loaded before GetSubTotalRow runs. A
                    ' saved sheet can carry rows the user added, so the category rows have to be
                    ' found where the file put them.
                    If System.IO.File.Exists(szFileName3) = True And blRefresh = True Then

                        gridAssetCost.LoadFromXML(szFileName3)

                    End If

                    If System.IO.File.Exists(szFileName2) = True And blRefresh = True Then
                        gridRunningCost.LoadFromXML(szFileName2)
                    End If
                    GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)


                    Dim dblVar, dblPercentage As Double
                    If System.IO.File.Exists(szFileName) = True And blRefresh = True Then
                        gridCost.LoadFromXML(szFileName)
                        Try
                            dblVar = Convert.ToDouble(gridRunningCost.Cell(1, 5).Text) - Convert.ToDouble(gridRunningCost.Cell(6, 2).Text)
                            txtProjectVariance.Text = dblVar.ToString
                            ' A budget of zero or less skips the division and shows 0.00%.
                            If Convert.ToDouble(gridRunningCost.Cell(1, 5).Text) > 0 Then
                                dblPercentage = (dblVar / Convert.ToDouble(gridRunningCost.Cell(1, 5).Text)) * 100
                                txtProjectBudgetPercentage.Text = String.Format("{0:f}", dblPercentage) + "%"
                            Else
                                txtProjectBudgetPercentage.Text = "0.00%"
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                End If


                ' Total Risk Contingency Cost is taken from the risk sheet's saved grid. Each Cell
                ' node in column 18 is read as a number, starting from the second match (index 1),
                ' and the sum goes to row 5, column 2; with no risk file the value is 0.
                If blRefresh = True Then
                    If System.IO.File.Exists(szFileName4) = True Then
                        xmlRiskData = CreateXmlDocument()
                        xmlRiskData.Load(szFileName4)
                        xmlRiskNode = xmlRiskData.SelectNodes("/FlexCell.NET/Cells/Cell[@Col='18']")
                        For i As Integer = 1 To xmlRiskNode.Count - 1
                            ' Example: values 1200.4 and 300.6 in the second and third matches
                            ' give 1200 after the first add and 1501 after the second, because
                            ' each sum is rounded into the Long.
                            nTotalRiskCost = nTotalRiskCost + Convert.ToDouble(xmlRiskNode.Item(i).InnerXml)
                        Next i
                        gridRunningCost.Cell(5, 2).Text = nTotalRiskCost
                    Else
                        gridRunningCost.Cell(5, 2).Text = 0
                    End If
                End If

            Else
                ' The online branch repeats the offline steps one for one. Only the variable names
                ' for the summary dates differ: attr2 holds the start and attr1 the completion.
                If System.IO.File.Exists(szFileName) = False Then
                    If blRefresh = True Then
                        '  Do not exist data file. Create Cost data file.
                        szFileName5 = szDocPath.Trim & "\" & szProjectID & "_summary.xml"
                        If System.IO.File.Exists(szFileName5) = False Then
                            System.Windows.Forms.MessageBox.Show(res.GetString("UnableReadExpecteddate", culture1))
                            dtstartdate = Now()
                            dtenddate = Now.AddMonths(1)
                        Else
                            xmlSummary = CreateXmlDocument()
                            xmlSummary.Load(szFileName5)
                            xmlNodelist = xmlSummary.SelectNodes("/ProjectRoot/ProjectTable")
                            attr2 = GetAttributeArray(xmlNodelist, "ExpectedStartDate")
                            attr1 = GetAttributeArray(xmlNodelist, "ExpectedCompletionDate")
                            dtstartdate = Convert.ToDateTime(attr2(0))
                            dtenddate = Convert.ToDateTime(attr1(0))

                        End If
                        iTotalMonth = DateDiff(DateInterval.Month, dtstartdate, dtenddate)
                        iTotalMonth = iTotalMonth + 1

                        gridAssetCost.Range(1, 1, gridAssetCost.Rows - 1, gridAssetCost.Cols - 1).Locked = False
                        gridAssetCost.Range(1, 1, gridAssetCost.Rows - 1, gridAssetCost.Cols - 1).ClearAll()
                        gridAssetCost.Cols = 6

                        gridAssetCost.DisplayFocusRect = False
                        gridAssetCost.ExtendLastCol = True
                        gridAssetCost.FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        gridAssetCost.DefaultFont = New Font("Tahoma", 8)
                        gridAssetCost.BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        gridAssetCost.BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        gridAssetCost.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        gridAssetCost.BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        gridAssetCost.BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        gridAssetCost.BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        gridAssetCost.CellBorderColorFixed = Color.Black
                        gridAssetCost.GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                        gridAssetCost.Cell(0, 1).Text = "Item No."
                        gridAssetCost.Cell(0, 2).Text = "Description"
                        gridAssetCost.Cell(0, 3).Text = "Category"
                        gridAssetCost.Cell(0, 4).Text = "Cost"
                        gridAssetCost.Cell(0, 5).Text = "Remarks"
                        gridAssetCost.Column(1).CellType = FlexCell.CellTypeEnum.Textbox
                        gridAssetCost.Column(2).CellType = FlexCell.CellTypeEnum.Textbox
                        gridAssetCost.Column(3).CellType = FlexCell.CellTypeEnum.ComboBox
                        gridAssetCost.Column(4).CellType = FlexCell.CellTypeEnum.Textbox
                        gridAssetCost.Column(4).Mask = FlexCell.MaskEnum.Numeric
                        gridAssetCost.Column(4).DecimalLength = 2
                        gridAssetCost.Column(1).Width = 150
                        gridAssetCost.Column(2).Width = 200
                        gridAssetCost.Column(3).Width = 150
                        gridAssetCost.Column(4).Width = 150
                        gridAssetCost.Column(5).Width = 250

                        Dim cmbItems As System.Windows.Forms.ListBox.ObjectCollection = gridAssetCost.ComboBox(3).Items
                        cmbItems.Clear()
                        cmbItems.Add("Hardware")
                        cmbItems.Add("Software")
                        cmbItems.Add("Peripherials")
                        cmbItems.Add("Telephone Equipment")
                        cmbItems.Add("Installation Tools")

                        With gridRunningCost
                            If iTotalMonth < 5 Then iTotalMonth = 5
                            .Rows = 1
                            .Cols = 1
                            .Cols = iTotalMonth + 3
                            .Rows = 30

                            .DisplayFocusRect = False
                            .ExtendLastCol = True
                            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                            .DefaultFont = New Font("Tahoma", 8)
                            .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                            .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                            .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                            .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                            .CellBorderColorFixed = Color.Black
                            .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                            .Column(0).Alignment = FlexCell.AlignmentEnum.CenterStack
                            Dim iRow As Integer = nPointer
                            Dim iColumn As Integer = 1

                            .Cell(1, 1).Text = "Accumulated Resources Cost"
                            .Cell(2, 1).Text = "Accumulated Overhead Cost"
                            .Cell(3, 1).Text = "Accumulated Project Specific Cost"
                            .Cell(4, 1).Text = "Total Asset Cost"
                            .Cell(5, 1).Text = "Total Risk Contingency Cost"
                            .Cell(6, 1).Text = "Total Project Cost"

                            .Cell(1, 4).Text = "Budget At Completion"
                            .Cell(2, 4).Text = "Project Monthly Budget"

                            .Range(1, 2, 6, 2).BackColor = Color.Yellow
                            .Range(1, 3, 6, 3).Locked = True
                            .Range(1, 5, 2, 5).BackColor = Color.Yellow
                            .Range(3, 4, 6, 4).Locked = True
                            .Range(3, 5, 6, 5).Locked = True
                            .Range(1, 6, 6, iTotalMonth + 1).Locked = True
                            .Row(7).Locked = True

                            .Cell(iRow + 1, iColumn - 1).Text = "Resources Costs"
                            .Cell(iRow + 1, iColumn).Text = "Salary"
                            .Cell(iRow + 2, iColumn).Text = "Benefits"
                            .Cell(iRow + 3, iColumn).Text = "Overtime Payment"
                            .Cell(iRow + 4, iColumn).Text = "Temporary Staff"
                            .Cell(iRow + 5, iColumn).Text = "Outsoucing Contract"
                            .Cell(iRow + 6, iColumn).Text = "Subtotal"
                            .Row(iRow + 6).Locked = True
                            .Row(iRow + 7).Locked = True

                            .Cell(iRow + 8, iColumn - 1).Text = "Overhead Costs"
                            .Cell(iRow + 8, iColumn).Text = "Office Supplies"
                            .Cell(iRow + 9, iColumn).Text = "Premises (Rent/Utilites)"
                            .Cell(iRow + 10, iColumn).Text = "Support Services"
                            .Cell(iRow + 11, iColumn).Text = "Subtotal"
                            .Row(iRow + 11).Locked = True
                            .Row(iRow + 12).Locked = True


                            .Cell(iRow + 13, iColumn - 1).Text = "Project Specific Costs"
                            .Cell(iRow + 13, iColumn).Text = "Travel"
                            .Cell(iRow + 14, iColumn).Text = "Meals"
                            .Cell(iRow + 15, iColumn).Text = "Meeting Cost"
                            .Cell(iRow + 16, iColumn).Text = "Print Production/Photocoping"
                            .Cell(iRow + 17, iColumn).Text = "Others"
                            .Cell(iRow + 18, iColumn).Text = "Subtotal"
                            .Row(iRow + 18).Locked = True
                            .Row(iRow + 19).Locked = True
                            .Row(iRow + 20).Locked = True
                            .Row(iRow + 21).Locked = True

                            Dim dt As Date = dtstartdate
                            For iCnt As Integer = 1 To iTotalMonth
                                .Cell(iRow, iCnt + 1).Text = Month(dt).ToString & "/" & Year(dt).ToString
                                dt = dt.AddMonths(1)
                                .Column(iCnt + 1).Mask = FlexCell.MaskEnum.Numeric
                                .Column(iCnt + 1).DecimalLength = 2
                            Next
                            .Column(0).Width = 200
                            .Range(iRow - 1, 1, iRow, iTotalMonth + 1).Locked = True
                            .Column(iColumn).Locked = True
                            .Column(1).Width = 150
                            .Column(4).Width = 150
                            .Column(.Cols - 1).Locked = True
                        End With

                        With gridCost
                            .Cols = 5
                            If iTotalMonth < 5 Then
                                iTotalMonth = 5
                            End If
                            .Rows = iTotalMonth + 2
                            .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                            .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()

                            .DisplayFocusRect = False
                            .ExtendLastCol = True
                            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                            .DefaultFont = New Font("Tahoma", 8)
                            .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                            .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                            .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                            .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                            .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                            .CellBorderColorFixed = Color.Black
                            .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                            .Cell(0, 1).Text = "Month"
                            .Cell(0, 2).Text = "Variance Amount"
                            .Cell(0, 3).Text = "Variance Percentage"
                            .Cell(0, 4).Text = "Remarks"
                            .Column(1).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(2).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(3).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(4).CellType = FlexCell.CellTypeEnum.Textbox
                            .Column(2).Mask = FlexCell.MaskEnum.Numeric
                            .Column(3).Mask = FlexCell.MaskEnum.Numeric
                            .Column(2).DecimalLength = 2
                            .Column(1).Width = 140
                            .Column(2).Width = 100
                            .Column(3).Width = 100
                            .Column(3).Width = 100

                            Dim dt As Date = dtstartdate

                            For iCnt As Integer = 1 To iTotalMonth
                                .Cell(iCnt, 1).Text = Month(dt).ToString & "/" & Year(dt).ToString
                                dt = dt.AddMonths(1)
                            Next
                            .Column(1).Locked = True
                        End With
                    End If

                    GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)
                    txtProjectBudgetPercentage.Text = "0.00%"
                    txtProjectVariance.Text = "0"

                ElseIf blRefresh = True Then

                    With gridCost
                        .Cols = 5
                        .Rows = 2

                        .DisplayFocusRect = False
                        .ExtendLastCol = True
                        .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        .DefaultFont = New Font("Tahoma", 8)
                        .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        .CellBorderColorFixed = Color.Black
                        .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                    End With
                    With gridRunningCost
                        .Cols = 20

                        .DisplayFocusRect = False
                        .ExtendLastCol = True
                        .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        .DefaultFont = New Font("Tahoma", 8)
                        .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        .CellBorderColorFixed = Color.Black
                        .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                    End With


                    With gridAssetCost
                        .Cols = 6

                        .DisplayFocusRect = False
                        .ExtendLastCol = True
                        .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Color
                        .DefaultFont = New Font("Tahoma", 8)
                        .BorderStyle = FlexCell.BorderStyleEnum.FlexFrame3D
                        .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                        .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                        .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                        .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                        .CellBorderColorFixed = Color.Black
                        .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                    End With

                    If System.IO.File.Exists(szFileName3) = True And blRefresh = True Then

                        gridAssetCost.LoadFromXML(szFileName3)

                    End If

                    If System.IO.File.Exists(szFileName2) = True And blRefresh = True Then
                        gridRunningCost.LoadFromXML(szFileName2)
                    End If
                    GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)


                    Dim dblVar, dblPercentage As Double
                    If System.IO.File.Exists(szFileName) = True And blRefresh = True Then
                        gridCost.LoadFromXML(szFileName)
                        Try
                            dblVar = Convert.ToDouble(gridRunningCost.Cell(1, 5).Text) - Convert.ToDouble(gridRunningCost.Cell(6, 2).Text)
                            txtProjectVariance.Text = dblVar.ToString
                            If Convert.ToDouble(gridRunningCost.Cell(1, 5).Text) > 0 Then
                                dblPercentage = (dblVar / Convert.ToDouble(gridRunningCost.Cell(1, 5).Text)) * 100
                                txtProjectBudgetPercentage.Text = String.Format("{0:f}", dblPercentage) + "%"
                            Else
                                txtProjectBudgetPercentage.Text = "0.00%"
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                End If


                If blRefresh = True Then
                    If System.IO.File.Exists(szFileName4) = True Then
                        xmlRiskData = CreateXmlDocument()
                        xmlRiskData.Load(szFileName4)
                        xmlRiskNode = xmlRiskData.SelectNodes("/FlexCell.NET/Cells/Cell[@Col='18']")
                        For i As Integer = 1 To xmlRiskNode.Count - 1
                            nTotalRiskCost = nTotalRiskCost + Convert.ToDouble(xmlRiskNode.Item(i).InnerXml)
                        Next i
                        gridRunningCost.Cell(5, 2).Text = nTotalRiskCost
                    Else
                        gridRunningCost.Cell(5, 2).Text = 0
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any exception in either branch, such as a bad date or an unreadable XML file, ends
            ' init here with the grids as far as they had got.
            SendPCInfo(bConnected, ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Inserts a cost line inside a category. The first selected row must be unlocked, below row 7,
    ''' and not a category's first row, which is the row whose column 0 carries the label. Subtotal
    ''' and gap rows are locked, so only item rows pass.
    ''' </summary>
    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        If Not gridRunningCost.Row(gridRunningCost.Selection.FirstRow).Locked _
            And gridRunningCost.Selection.FirstRow > 7 _
            And gridRunningCost.Cell(gridRunningCost.Selection.FirstRow, 0).Text <> "Resources Costs" _
            And gridRunningCost.Cell(gridRunningCost.Selection.FirstRow, 0).Text <> "Overhead Costs" _
            And gridRunningCost.Cell(gridRunningCost.Selection.FirstRow, 0).Text <> "Project Specific Costs" Then
            gridRunningCost.Selection.InsertRows()
            Dim addfrm As New frmAddCostItem()
            ' The dialog supplies the line's name. A blank or whitespace-only name deletes the
            ' selected rows again.
            addfrm.ShowDialog()
            If Trim(addfrm.szCostItemName) <> "" Then
                gridRunningCost.Cell(gridRunningCost.Selection.LastRow, 1).Text = addfrm.szCostItemName
                ' The insert moves the Subtotal rows below it down, so their positions are looked
                ' up again before the totals are redrawn.
                GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)
            Else
                gridRunningCost.Selection.DeleteByRow()
            End If
            gridRunningCost.Refresh()

        End If


    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click

        ' The same guards as Add Row apply, and row 8 is also excluded by number. No selected
        ' row may be locked, so a selection cannot reach past its category's Subtotal row.
        If Not gridRunningCost.Row(gridRunningCost.Selection.FirstRow).Locked _
            And gridRunningCost.Selection.FirstRow > 7 _
            And gridRunningCost.Cell(gridRunningCost.Selection.FirstRow, 0).Text <> "Resources Costs" _
            And gridRunningCost.Cell(gridRunningCost.Selection.FirstRow, 0).Text <> "Overhead Costs" _
            And gridRunningCost.Cell(gridRunningCost.Selection.FirstRow, 0).Text <> "Project Specific Costs" _
            AndAlso gridRunningCost.Selection.FirstRow <> 8 _
            AndAlso Enumerable.Range(gridRunningCost.Selection.FirstRow, gridRunningCost.Selection.LastRow - gridRunningCost.Selection.FirstRow + 1).All(Function(r) Not gridRunningCost.Row(r).Locked) Then
            gridRunningCost.Selection.DeleteByRow()
            ' Deleting moves the later Subtotal rows up, so the category rows are located again
            ' before the grid is redrawn.
            GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)
            gridRunningCost.Refresh()

        End If

    End Sub

    Private Sub AddRowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem1.Click

        ' Asset rows have no category structure, so rows are inserted at the selection with no
        ' checks. Total Asset Cost includes them once their Cost cell changes.
        gridAssetCost.Selection.InsertRows()

    End Sub

    Private Sub DeleteRowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem1.Click

        ' A selection that ends on row 0, the header row, is not deleted.
        If gridAssetCost.Selection.LastRow <> 0 Then
            gridAssetCost.Selection.DeleteByRow()
        End If

    End Sub

    ''' <summary>
    ''' Only month cells below the header row feed the totals. Totals are produced in
    ''' GetCellText, so each dependent cell is refreshed here to have it recomputed: the
    ''' category subtotal, the matching accumulated row, Total Project Cost, and the gridCost
    ''' row for this month. The project variance follows a month cell, Budget At Completion
    ''' (1, 5) and the asset and risk totals (4, 2) and (5, 2).
    ''' </summary>
    Private Sub gridRunningCost_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles gridRunningCost.CellChange
        Try
            ' Example: a change at row 10, column 3 falls in rows 9 to 13. That refreshes Subtotal
            ' (14, 3), Accumulated Resources Cost (1, 2), Total Project Cost (6, 2) and columns 2
            ' and 3 of gridCost row 2.
            If e.Row > nPointer And e.Col > 1 Then
                If e.Row >= nTop1 And e.Row < nIndex1 Then
                    gridRunningCost.Cell(nIndex1, e.Col).Refresh()
                    gridRunningCost.Cell(1, 2).Refresh()
                End If

                If e.Row >= nTop2 And e.Row < nIndex2 Then
                    gridRunningCost.Cell(nIndex2, e.Col).Refresh()
                    gridRunningCost.Cell(2, 2).Refresh()
                End If

                If e.Row >= nTop3 And e.Row < nIndex3 Then
                    gridRunningCost.Cell(nIndex3, e.Col).Refresh()
                    gridRunningCost.Cell(3, 2).Refresh()
                End If

                gridRunningCost.Cell(6, 2).Refresh()
                gridCost.Cell(e.Col - 1, 2).Refresh()
                gridCost.Cell(e.Col - 1, 3).Refresh()
            End If
            ' The variance runs for a month cell below the header, for Budget At Completion (1,
            ' 5), or for column 2 of rows 4 or 5, which hold the asset and risk totals.
            If e.Row > nPointer And e.Col > 1 Or e.Row = 1 And e.Col = 5 Or (e.Row = 4 Or e.Row = 5) And e.Col = 2 Then
                Dim dblVar, dblPercentage As Double

                ' Empty cells are set to "0" first, so the conversions below always have a number
                ' to read.
                If gridRunningCost.Cell(1, 5).Text = "" Then gridRunningCost.Cell(1, 5).Text = "0"
                If gridRunningCost.Cell(6, 2).Text = "" Then gridRunningCost.Cell(6, 2).Text = "0"


                ' Project variance is Budget At Completion (1, 5) minus Total Project Cost (6,
                ' 2), and the percentage is taken against Budget At Completion. Example: 50000 -
                ' 40000 = 10000, and 10000 / 50000 * 100 gives 20.00%.
                dblVar = Convert.ToDouble(gridRunningCost.Cell(1, 5).Text) - Convert.ToDouble(gridRunningCost.Cell(6, 2).Text)
                txtProjectVariance.Text = dblVar.ToString
                If Convert.ToDouble(gridRunningCost.Cell(1, 5).Text) > 0 Then
                    dblPercentage = (dblVar / Convert.ToDouble(gridRunningCost.Cell(1, 5).Text)) * 100
                    txtProjectBudgetPercentage.Text = String.Format("{0:f}", dblPercentage) + "%"
                Else
                    txtProjectBudgetPercentage.Text = "0.00%"
                End If
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the text of computed cells as the grid asks for them, and setting e.Changed makes
    ''' the grid show e.Text. Subtotal rows sum their category's items in the same column. Rows 1 to
    ''' 3 of column 2 sum a Subtotal row across the month columns, row 4 sums the asset Cost column,
    ''' and row 6 adds rows 1 to 5. Every value is read through LongValue, so the sums are whole
    ''' numbers.
    ''' </summary>
    Private Sub gridRunningCost_GetCellText(ByVal Sender As Object, ByVal e As FlexCell.Grid.GetCellTextEventArgs) Handles gridRunningCost.GetCellText
        Dim lng As Long
        Dim i As Integer

        ' Only cells below the month header and right of the item-name column can be Subtotal
        ' cells. The totals block in rows 1 to 6 is handled after this block.
        If e.Row > nPointer And e.Col > 1 Then
            If e.Row = nIndex1 Then
                ' nTop is included because a category's label shares its row with the first item.
                ' With nTop1 = 9 and nIndex1 = 14, rows 9 to 13 are added, so Salary 1000 and
                ' Benefits 200 in column 3 show 1200 in (14, 3).
                For i = nTop1 To nIndex1 - 1 Step 1
                    lng = lng + gridRunningCost.Cell(i, e.Col).LongValue
                Next
                e.Text = lng
                e.Changed = True
            End If
            If e.Row = nIndex2 Then
                lng = 0
                For i = nTop2 To nIndex2 - 1
                    lng = lng + gridRunningCost.Cell(i, e.Col).LongValue
                Next
                e.Text = lng
                e.Changed = True
            End If
            If e.Row = nIndex3 Then
                lng = 0
                For i = nTop3 To nIndex3 - 1
                    lng = lng + gridRunningCost.Cell(i, e.Col).LongValue
                Next
                e.Text = lng
                e.Changed = True
            End If

        End If


        ' Row 1 adds the Resources Subtotal row across the columns. Example: Subtotal 1200 in the
        ' first month and 800 in the second shows 2000.
        If e.Row = 1 And e.Col = 2 Then
            lng = 0
            For i = 2 To gridRunningCost.Cols
                lng = lng + gridRunningCost.Cell(nIndex1, i).LongValue
            Next
            e.Text = lng
            e.Changed = True
        End If

        If e.Row = 2 And e.Col = 2 Then
            lng = 0
            For i = 2 To gridRunningCost.Cols
                lng = lng + gridRunningCost.Cell(nIndex2, i).LongValue
            Next
            e.Text = lng
            e.Changed = True
        End If
        If e.Row = 3 And e.Col = 2 Then
            lng = 0
            For i = 2 To gridRunningCost.Cols
                lng = lng + gridRunningCost.Cell(nIndex3, i).LongValue
            Next
            e.Text = lng
            e.Changed = True
        End If
        If e.Row = 4 And e.Col = 2 Then
            lng = 0
            ' Adds the Cost column (4) of the asset rows, so every asset line counts toward row 4.
            For i = 1 To gridAssetCost.Rows
                lng = lng + gridAssetCost.Cell(i, 4).LongValue
            Next
            e.Text = lng
            e.Changed = True
        End If
        ' No block here computes row 5, so (6, 2) adds row 5's stored text, the risk total. lng is
        ' still 0 at this point because no earlier block matches row 6. Example: 2000 + 900 + 500
        ' + 1500 + 300 = 5200.
        If (e.Row = 6 And e.Col = 2) Then
            lng = lng + gridRunningCost.Cell(1, 2).LongValue + gridRunningCost.Cell(2, 2).LongValue + gridRunningCost.Cell(3, 2).LongValue + gridRunningCost.Cell(4, 2).LongValue + gridRunningCost.Cell(5, 2).LongValue
            e.Text = lng
            e.Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Scans the rows and sets the six ByRef indexes from the labels: nTop values from the category
    ''' names in column 0 and the Subtotal rows from column 1. All six start at 0, so a missing
    ''' label leaves its index at 0. The order of the tests within one pass matters. On init's
    ''' layout, row 14 sets index1. At row 19, nTop2 is already 16, so index2 and, in the same pass,
    ''' index3 become 19. Row 26 then overwrites index3, which ends as the last Subtotal row.
    ''' </summary>
    Private Sub GetSubTotalRow(ByRef nTop1 As Integer, ByRef index1 As Integer, ByRef nTop2 As Integer, ByRef index2 As Integer, ByRef nTop3 As Integer, ByRef index3 As Integer)
        Dim i As Integer
        index1 = 0
        index2 = 0
        index3 = 0
        nTop1 = 0
        nTop2 = 0
        nTop3 = 0
        For i = 1 To gridRunningCost.Rows
            If gridRunningCost.Cell(i, 0).Text = "Resources Costs" Then nTop1 = i
            If gridRunningCost.Cell(i, 1).Text = "Subtotal" And index1 = 0 Then index1 = i
            If gridRunningCost.Cell(i, 0).Text = "Overhead Costs" Then nTop2 = i
            If gridRunningCost.Cell(i, 1).Text = "Subtotal" And index1 > 0 And index2 = 0 And nTop2 <> 0 Then index2 = i
            If gridRunningCost.Cell(i, 0).Text = "Project Specific Costs" Then nTop3 = i
            If gridRunningCost.Cell(i, 1).Text = "Subtotal" And index2 > 0 Then index3 = i
        Next


    End Sub

    ''' <summary>
    ''' Only the Cost column affects Total Asset Cost, Total Project Cost and the project variance.
    ''' </summary>
    Private Sub gridAssetCost_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles gridAssetCost.CellChange
        If e.Col = 4 Then
            gridRunningCost.Cell(4, 2).Refresh()
            gridRunningCost.Cell(6, 2).Refresh()
            ' Calling the running-cost handler with (4, 2) takes its variance branch, so the
            ' project variance boxes follow the new asset total.
            gridRunningCost_CellChange(gridRunningCost, New FlexCell.Grid.CellChangeEventArgs(4, 2))
        End If

    End Sub

    ''' <summary>
    ''' Computes gridCost columns 2 and 3 from gridRunningCost. Row r uses the three Subtotal rows
    ''' in column r + 1 and Project Monthly Budget (2, 5). Variance Amount is the budget minus the
    ''' month's spend, and Variance Percentage is that difference divided by the budget, times 100.
    ''' Example: a budget of 5000 and subtotals of 3000, 1000 and 500 give 5000 - 4500 = 500, and
    ''' 500 / 5000 * 100 = 10.
    ''' </summary>
    Private Sub gridCost_GetCellText(ByVal Sender As Object, ByVal e As FlexCell.Grid.GetCellTextEventArgs) Handles gridCost.GetCellText
        Dim lng As Long
        If e.Col = 2 And e.Row > 0 Then
            lng = gridRunningCost.Cell(nIndex1, e.Row + 1).LongValue + gridRunningCost.Cell(nIndex2, e.Row + 1).LongValue + gridRunningCost.Cell(nIndex3, e.Row + 1).LongValue
            ' Shows 0 until the budget and the month total are both positive, so a month with no
            ' spend does not show the whole budget as its variance.
            If gridRunningCost.Cell(2, 5).LongValue > 0 And lng > 0 Then
                e.Text = gridRunningCost.Cell(2, 5).LongValue - lng
            Else
                e.Text = 0
            End If

            e.Changed = True
        End If

        If e.Col = 3 And e.Row > 0 Then
            lng = gridRunningCost.Cell(nIndex1, e.Row + 1).LongValue + gridRunningCost.Cell(nIndex2, e.Row + 1).LongValue + gridRunningCost.Cell(nIndex3, e.Row + 1).LongValue
            ' Here the month total only has to be non-zero. The Boolean is combined bitwise with
            ' the Long, and True (-1) And lng equals lng.
            If (gridRunningCost.Cell(2, 5).LongValue > 0) And lng Then
                e.Text = (gridRunningCost.Cell(2, 5).LongValue - lng) / gridRunningCost.Cell(2, 5).LongValue * 100
            Else
                e.Text = 0
            End If

            e.Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Adds one month at the end. The first selected column must be the last column, and that
    ''' column must be locked, which is true of the trailing column init locks. The new column is
    ''' inserted at the selection and labelled one month after the header to its left. gridCost then
    ''' gains a row, and the label goes in row Rows - 2, the old spare row. Example: with months in
    ''' columns 2 to 6, selecting column 7 grows gridCost from 7 to 8 rows and labels row 6.
    ''' </summary>
    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddColumnToolStripMenuItem.Click
        If gridRunningCost.Selection.FirstCol = gridRunningCost.Cols - 1 And gridRunningCost.Column(gridRunningCost.Cols - 1).Locked = True Then
            gridRunningCost.Selection.InsertCols()
            ' If the header to the left is empty, both the label and the new gridCost row are
            ' skipped.
            If gridRunningCost.Cell(nPointer, gridRunningCost.Selection.FirstCol - 1).Text <> "" Then
                'fill the Month name accordingly
                Dim dt As Date = Convert.ToDateTime(gridRunningCost.Cell(nPointer, gridRunningCost.Selection.FirstCol - 1).Text)
                dt = dt.AddMonths(1)
                gridRunningCost.Cell(nPointer, gridRunningCost.Selection.FirstCol).Text = Month(dt).ToString & "/" & Year(dt).ToString
                gridCost.Rows = gridCost.Rows + 1
                gridCost.Cell(gridCost.Rows - 2, 1).Text = (Month(dt)).ToString & "/" & Year(dt).ToString
            End If
        Else
            MessageBox.Show(res.GetString("HighlightLastCol", culture1))
        End If

    End Sub

    ''' <summary>
    ''' Acts on the toolstrip item by its position. Item 0 previews the grid on the selected tab,
    ''' item 1 loads a saved set from disk, and item 2 downloads the project's three files from the
    ''' server and reloads them. Other positions do nothing.
    ''' </summary>
    Private Sub tsCost_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsCost.ItemClicked
        Dim nIndex As Integer
        Dim sFilename(2) As String
        Dim szFileName, szFileName2, szFileName3, szZipFile As String
        szFileName = szDocPath.Trim & "\" & szProjectID & szExtension
        szFileName2 = szDocPath.Trim & "\" & szProjectID & szExtension2
        szFileName3 = szDocPath.Trim & "\" & szProjectID & szExtension3
        sFilename(0) = szFileName
        sFilename(1) = szFileName2
        sFilename(2) = szFileName3
        szZipFile = szProjectID & "_cost.zip"
        nIndex = tsCost.Items.IndexOf(e.ClickedItem)

        Select Case nIndex
            Case 0
                'Preview/Print
                Select Case JaltavanTabControl1.SelectedIndex
                    ' Tabs are in the order gridCost, gridRunningCost, gridAssetCost, and each
                    ' preview prints fixed rows, fixed columns and grid lines.
                    Case 0
                        gridCost.PageSetup.PrintFixedRow = True
                        gridCost.PageSetup.PrintFixedColumn = True
                        gridCost.PageSetup.PrintGridLines = True
                        gridCost.PrintPreview()
                    Case 1
                        gridRunningCost.PageSetup.PrintFixedRow = True
                        gridRunningCost.PageSetup.PrintFixedColumn = True
                        gridRunningCost.PageSetup.PrintGridLines = True
                        gridRunningCost.PrintPreview()
                    Case 2
                        gridAssetCost.PageSetup.PrintFixedRow = True
                        gridAssetCost.PageSetup.PrintFixedColumn = True
                        gridAssetCost.PageSetup.PrintGridLines = True
                        gridAssetCost.PrintPreview()
                End Select
            Case 1
                'Retrieve
                OpenFileDialog1.Filter = "(*_cost.xml)|*_cost.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    szFileName = OpenFileDialog1.FileName
                    If System.IO.File.Exists(szFileName) = True Then
                        ' The monthly grid comes from the chosen file, and the other two from
                        ' the _cost2.xml and _cost3.xml saved beside it.
                        gridCost.LoadFromXML(szFileName)
                        gridRunningCost.LoadFromXML(szFileName.Substring(0, szFileName.Length - szExtension.Length) & szExtension2)
                        gridAssetCost.LoadFromXML(szFileName.Substring(0, szFileName.Length - szExtension.Length) & szExtension3)
                        ' A retrieved sheet can carry rows the user added, so the category rows
                        ' are located again after loading.
                        GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)
                    Else
                        System.Windows.Forms.MessageBox.Show(res.GetString("CostFileNotExist", culture1))
                    End If
                End If

            Case 2
                'download
                Try
                    ' Each file goes through the same three steps. CopyFileToFolder with 4 puts a
                    ' name into szStagedName; on False that variable holds a message, which is
                    ' shown before the download stops. The file with that name under Uploads/ is
                    ' fetched to its local path. CopyFileToFolder with 5 is then called on that
                    ' name, and its result is ignored.
                    Dim wcDownFile As New WebClient
                    Dim sFiles, szStagedName As String
                    Dim szHttpPath2, szHttpPath3 As String
                    szStagedName = ""
                    If CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension, szStagedName) = False Then
                        MessageBox.Show(szStagedName)
                        ' Exit Select leaves the whole Select Case, so the reload below is skipped
                        ' after a failed step, and files already fetched stay on disk.
                        Exit Select
                    End If
                    sFiles = szHttpPath & "Uploads/" & szStagedName
                    wcDownFile.DownloadFile(sFiles, szFileName)
                    CopyFileToFolder(szHttpPath, 5, szStagedName, szStagedName)

                    If CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension2, szStagedName) = False Then
                        MessageBox.Show(szStagedName)
                        Exit Select
                    End If
                    szHttpPath2 = szHttpPath & "Uploads/" & szStagedName
                    wcDownFile.DownloadFile(szHttpPath2, szFileName2)
                    CopyFileToFolder(szHttpPath, 5, szStagedName, szStagedName)

                    If CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension3, szStagedName) = False Then
                        MessageBox.Show(szStagedName)
                        Exit Select
                    End If
                    szHttpPath3 = szHttpPath & "Uploads/" & szStagedName
                    wcDownFile.DownloadFile(szHttpPath3, szFileName3)
                    CopyFileToFolder(szHttpPath, 5, szStagedName, szStagedName)
                Catch ex As Exception
                    ' An exception is reported but does not skip the reload, which then uses
                    ' whatever _cost.xml is on disk.
                    SendPCInfo(bConnected, ex.ToString)
                End Try

                ' The reload checks only for _cost.xml, and the _cost2 and _cost3 files are loaded
                ' without their own check.
                If System.IO.File.Exists(szFileName) = True Then
                    gridCost.LoadFromXML(szFileName)
                    gridRunningCost.LoadFromXML(szFileName2)
                    gridAssetCost.LoadFromXML(szFileName3)
                    GetSubTotalRow(nTop1, nIndex1, nTop2, nIndex2, nTop3, nIndex3)
                Else
                    System.Windows.Forms.MessageBox.Show(res.GetString("CostFileNotExist", culture1))
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Writes the three grids to their XML files. Offline, it also refreshes the CostTable in the
    ''' summary file. Online with a local _cost.xml, it zips the files, locks the record and starts
    ''' the upload. Online without one, it needs the save right in szAccessRights(3) and takes no
    ''' lock. Timer1_Tick finishes the upload, and a False bResult at the end shows the
    ''' UnableSaveCost message.
    ''' </summary>
    Public Function SaveData()
        Dim xmlSummary As System.Xml.XmlDocument
        Dim Nodelist As System.Xml.XmlNodeList
        Dim xmlnode As System.Xml.XmlNode
        Dim szFileName, szSummaryFileName As String

        Dim szXMLData As String
        Dim bResult As Boolean
        Dim sFilename(2) As String
        Dim szFileName2, szFileName3, szZipFile As String
        szFileName = szDocPath.Trim & "\" & szProjectID & szExtension
        szFileName2 = szDocPath.Trim & "\" & szProjectID & szExtension2
        szFileName3 = szDocPath.Trim & "\" & szProjectID & szExtension3
        sFilename(0) = szFileName
        sFilename(1) = szFileName2
        sFilename(2) = szFileName3

        szZipFile = szProjectID & "_cost.zip"

        Try
            If szCurrentMode = "Offline" Then
                ' Each export overwrites bResult, so only the asset grid's result reaches the
                ' final check.
                bResult = gridCost.ExportToXML(szFileName)
                bResult = gridRunningCost.ExportToXML(szFileName2)
                bResult = gridAssetCost.ExportToXML(szFileName3)
                'Save Summary file
                szSummaryFileName = szDocPath.Trim & "\" & szProjectID & "_summary.xml"
                ' The summary file is updated only if it already exists. The first CostTable found
                ' is removed and a fresh one appended, so repeated saves keep a single CostTable.
                If System.IO.File.Exists(szSummaryFileName) = True Then
                    xmlSummary = CreateXmlDocument()
                    xmlSummary.Load(szSummaryFileName)
                    Nodelist = xmlSummary.SelectNodes("/ProjectRoot/CostTable")
                    If Nodelist.Count > 0 Then xmlSummary.DocumentElement.RemoveChild(Nodelist.Item(0))
                    xmlnode = xmlSummary.CreateElement("CostTable")
                    CreateAttribute(xmlnode, "TotalProjectCost", gridRunningCost.Cell(6, 2).Text)
                    ' ActualCost leaves out Total Asset Cost in row 4. With rows 1 to 5 at 2000,
                    ' 900, 500, 1500 and 300, it is 3700, while TotalProjectCost is 5200.
                    CreateAttribute(xmlnode, "ActualCost", Convert.ToString(gridRunningCost.Cell(1, 2).LongValue + gridRunningCost.Cell(2, 2).LongValue + gridRunningCost.Cell(3, 2).LongValue + gridRunningCost.Cell(5, 2).LongValue))
                    CreateAttribute(xmlnode, "MonthlyBudget", gridRunningCost.Cell(2, 5).Text)
                    CreateAttribute(xmlnode, "BudgetAtCompletion", gridRunningCost.Cell(1, 5).Text)
                    xmlSummary.DocumentElement.AppendChild(xmlnode)
                    xmlSummary.Save(szSummaryFileName)
                End If

            Else

                ' This branch runs when the project already has a local _cost.xml. The branch
                ' below handles a project without one.
                If System.IO.File.Exists(szFileName) = True Then
                    bResult = gridCost.ExportToXML(szFileName)
                    bResult = gridRunningCost.ExportToXML(szFileName2)
                    bResult = gridAssetCost.ExportToXML(szFileName3)
                    Try
                        ' The archive goes to the relative path szZipFile, which is under the
                        ' process's current directory, and the upload and Timer1_Tick use the same
                        ' name. A compression error is reported, and the steps below still run.
                        Dim Compressor As jaltavan.Compress.CompressionHelper = New jaltavan.Compress.CompressionHelper
                        Dim ZipFile() As Byte = Compressor.CompressFiles(sFilename)
                        Dim fo As FileStream = New FileStream(szZipFile, FileMode.Create)
                        fo.Write(ZipFile, 0, ZipFile.Length)
                        fo.Close()
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                    End Try

                    Dim szErrMsg As String = ""

                    Try
                        ' Locking with "1" pairs with the "0" in Timer1_Tick and in the Catch
                        ' below. Only a False result with the message "Lock" stops the save; any
                        ' other failure still goes on to the upload.
                        bResult = LockRecord("cost", "1", szHttpPath, szProjectID, szErrMsg)
                        If bResult = False And szErrMsg = "Lock" Then
                            System.Windows.Forms.MessageBox.Show(res.GetString("CostRecordLock", culture1))
                            Exit Function
                        Else
                            ' UploadDataFile's result is what the final check sees, and the zip
                            ' upload below starts whatever that result is.
                            bResult = UploadDataFile(szHttpPath, szProjectID, szFileName, szErrMsg)

                            ws = New jaltavan.UploadFile.BufferedUpload
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                            ' The data is sent in 64000-byte chunks. This call only begins the
                            ' upload, and Timer1_Tick sees it through to the end.
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szZipFile)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            Timer1.Enabled = True
                        End If
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                        bResult = False
                        ' On an exception, the lock taken above is released so that the record
                        ' does not stay locked.
                        LockRecord("cost", "0", szHttpPath, szProjectID, szErrMsg)
                    End Try

                Else
                    Try
                        ' Only element 3 equal to "1" allows this first save. No lock is taken in
                        ' this branch, yet Timer1_Tick still releases one with "0".
                        If szAccessRights(3) = "1" Then
                            bResult = gridCost.ExportToXML(szFileName)
                            bResult = gridRunningCost.ExportToXML(szFileName2)
                            bResult = gridAssetCost.ExportToXML(szFileName3)
                            Try
                                Dim Compressor As jaltavan.Compress.CompressionHelper = New jaltavan.Compress.CompressionHelper
                                Dim ZipFile() As Byte = Compressor.CompressFiles(sFilename)
                                Dim fo As FileStream = New FileStream(szZipFile, FileMode.Create)
                                fo.Write(ZipFile, 0, ZipFile.Length)
                                fo.Close()
                            Catch ex As Exception
                                SendPCInfo(bConnected, ex.ToString)
                            End Try
                            bResult = UploadDataFile(szHttpPath, szProjectID, szFileName, szXMLData)
                            ws = New jaltavan.UploadFile.BufferedUpload
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szZipFile)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            System.Windows.Forms.MessageBox.Show(res.GetString("NoRightSaveCost", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                    End Try

                End If

            End If

            If bResult = False Then
                System.Windows.Forms.MessageBox.Show(res.GetString("UnableSaveCost", culture1))
            End If
        Catch
            ' A failure outside the inner Try blocks shows the same message, and an error while
            ' showing it is reported instead.
            Try
                System.Windows.Forms.MessageBox.Show(res.GetString("UnableSaveCost", culture1))
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try


        End Try

    End Function


    ''' <summary>
    ''' Copies dRiskTotal into Total Risk Contingency Cost at (5, 2), the one total that GetCellText
    ''' does not compute, and Total Project Cost includes it the next time it is computed. The
    ''' function sets no return value.
    ''' </summary>
    Public Function GetRiskTotal()
        gridRunningCost.Cell(5, 2).Text = dRiskTotal
    End Function
End Class
