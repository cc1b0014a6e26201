' Builds a grid report over the projects named in szReport: either a per-project status and
' earned-value summary (type "S") or a per-resource task list limited to a date range (type "R").
' On Load the data folder is captured, initReport lays out the columns for the chosen type, and
' GetStatusReport or GetResourcesReport reads each project's summary XML or chart file from the
' remote or local folder. Those methods write rows into gdCurrentReport and add rows as they go.
' Generate clears the data area and fills it again, and the two date pickers keep the start no
' later than the end. Cells in columns 3 and 4 get a bar through owner drawing, and the grid can
' be previewed or exported to Excel or PDF.
Imports DlhSoft.ProjectManagement.Framework
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports DlhSoft.ProjectManagement.Framework.Service
Imports System.Xml

''' <summary>
''' Callers set szReport, nReport and szReportType before the form loads, because the Load handler
''' reads all three to choose the layout and the data.
''' </summary>
Public Class CurrentResourcesReport

    ''' <summary>
    ''' Each entry is used as both the project folder name and the file name prefix under
    ''' the data folder. It must hold at least nReport entries.
    ''' </summary>
    Public szReport() As String
    ''' <summary>
    ''' The number of projects to report on. Both fill methods loop over indexes 0 to nReport - 1,
    ''' so a value of zero leaves the grid empty.
    ''' </summary>
    Public nReport As Integer
    ''' <summary>
    ''' "S" selects the status layout and fill, and "R" selects the resources layout and fill. "C"
    ''' and any other value set no columns and load no data.
    ''' </summary>
    Public szReportType As String
    ' The data folder that the project picker leaves in App.gtxt_ProjectPath, taken at Load.
    Private szDataPath As String

    ''' <summary>
    ''' Sets the grid's look and then its header row and column types for the current report type.
    ''' Any exception raised here is caught and dropped, so the form still opens with whatever
    ''' settings were applied before it.
    ''' </summary>
    Private Sub initReport()
        Try
            With gdCurrentReport
                .DrawMode = FlexCell.DrawModeEnum.DrawOwner
                .ExtendLastCol = True
                ' The range starts at row 1 and column 1, so the header row and the fixed left
                ' column keep their content while every data cell is unlocked and cleared.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
                .DisplayFocusRect = False
                .ExtendLastCol = True
                .AllowUserSort = True
                .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Excel2003
                .DefaultFont = New Font("Tahoma", 8)
                .BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
                .BackColorFixed = Color.FromArgb(90, 158, 214)
                .BackColorFixedSel = Color.FromArgb(110, 180, 230)
                .BackColorBkg = Color.FromArgb(90, 158, 214)
                .BackColor1 = Color.FromArgb(231, 235, 247)
                .BackColor2 = Color.FromArgb(239, 243, 255)
                .CellBorderColorFixed = Color.Black
                .GridColor = Color.FromArgb(148, 190, 231)

                ' Each branch sets Cols before writing headers, because the header and column
                ' calls that follow index up to Cols - 1.
                Select Case szReportType
                    Case "S"

                        .Cols = 17
                        .Cell(0, 1).Text = "Project Name"
                        .Cell(0, 2).Text = "Status"
                        .Cell(0, 3).Text = "Percentage"
                        .Cell(0, 4).Text = "Expected Start Date"
                        .Cell(0, 5).Text = "Expected Completion Date"
                        .Cell(0, 6).Text = "Actual Start Date"
                        .Cell(0, 7).Text = "Actual Completion Date"
                        .Cell(0, 8).Text = "Estimated Delay"
                        .Cell(0, 9).Text = "Remaining Work"
                        .Cell(0, 10).Text = "Cost Performance Index"
                        .Cell(0, 11).Text = "Schedule Performance Index"
                        .Cell(0, 12).Text = "Cost Variance"
                        .Cell(0, 13).Text = "Schedule Variance"
                        .Cell(0, 14).Text = "Estimate At Completion"
                        .Cell(0, 15).Text = "Estimate To Completion"
                        .Cell(0, 16).Text = "Variance At Completion"

                        .Column(1).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(2).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(3).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(4).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending

                        .Column(3).Alignment = FlexCell.AlignmentEnum.CenterCenter


                        .Column(1).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(2).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(3).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(4).CellType = FlexCell.CellTypeEnum.DateTime
                        .Column(5).CellType = FlexCell.CellTypeEnum.DateTime
                        .Column(6).CellType = FlexCell.CellTypeEnum.DateTime
                        .Column(7).CellType = FlexCell.CellTypeEnum.DateTime
                        .Column(8).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(9).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(10).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(11).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(12).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(13).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(14).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(15).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(16).CellType = FlexCell.CellTypeEnum.TextBox


                        .Column(1).Width = 240
                        .Column(2).Width = 70
                        .Column(3).Width = 150
                        .Column(4).Width = 70
                        .Column(5).Width = 100
                        .Column(6).Width = 100
                        .Column(7).Width = 100
                        .Column(8).Width = 100
                        .Column(9).Width = 100
                        .Column(10).Width = 100
                        .Column(11).Width = 100
                        .Column(12).Width = 100
                        .Column(13).Width = 100
                        .Column(14).Width = 100
                        .Column(15).Width = 100

                        ' Keeps the first two columns in view when the user scrolls sideways, so
                        ' each row stays identifiable by the name columns.
                        .FrozenCols = 2
                        Me.Text = "Project Status Report"
                        ' The status fill never reads the date range, so the pickers are hidden
                        ' here. The resources branch shows them because GetResourcesReport filters
                        ' tasks by them.
                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False

                    Case "R"
                        ' Sixteen columns give data columns 1 to 15 next to the fixed column 0.
                        .Cols = 16
                        .Cell(0, 1).Text = "Resources Name"
                        .Cell(0, 2).Text = "Project Name"
                        .Cell(0, 3).Text = "Task"
                        .Cell(0, 4).Text = "Percentage"
                        .Cell(0, 5).Text = "Status"
                        .Cell(0, 6).Text = "Priority"
                        .Cell(0, 7).Text = "Start"
                        .Cell(0, 8).Text = "Finish"
                        .Cell(0, 9).Text = "Estimated"
                        .Cell(0, 10).Text = "Duration"
                        .Cell(0, 11).Text = "Completed"
                        .Cell(0, 12).Text = "Cost"
                        .Cell(0, 13).Text = "Remaining Work"
                        .Cell(0, 14).Text = "Work"
                        .Cell(0, 15).Text = "Note"

                        .Column(1).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(2).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(3).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(4).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(5).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending
                        .Column(6).UserSortIndicator = FlexCell.SortIndicatorEnum.SortStringAscending

                        .Column(4).Alignment = FlexCell.AlignmentEnum.CenterCenter


                        .Column(1).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(2).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(3).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(4).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(5).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(6).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(7).CellType = FlexCell.CellTypeEnum.DateTime
                        .Column(8).CellType = FlexCell.CellTypeEnum.DateTime
                        .Column(9).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(10).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(11).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(12).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(13).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(14).CellType = FlexCell.CellTypeEnum.TextBox
                        .Column(15).CellType = FlexCell.CellTypeEnum.TextBox

                        .Column(1).Width = 140
                        .Column(2).Width = 200
                        .Column(3).Width = 70
                        .Column(4).Width = 200
                        .Column(5).Width = 100
                        .Column(6).Width = 100
                        .Column(7).Width = 100
                        .Column(8).Width = 100
                        .Column(9).Width = 100
                        .Column(10).Width = 100
                        .Column(11).Width = 100
                        .Column(12).Width = 100
                        .Column(13).Width = 100
                        .Column(14).Width = 100
                        .Column(15).Width = 100

                        .FrozenCols = 2
                        Me.Text = "Overall Resources Allocation Report"
                        lblStartdate.Visible = True
                        lblEndDate.Visible = True
                        dtStartDate.Visible = True
                        dtEndDate.Visible = True

                    Case "C"

                End Select
            End With

            ' Scroll bars and a redraw are applied after the With block, so they hold for every
            ' report type, including "C".
            gdCurrentReport.ScrollBars = FlexCell.ScrollBarsEnum.Both
            gdCurrentReport.AutoRedraw = True
            gdCurrentReport.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The data folder is copied into szDataPath first because both fill methods build their paths
    ''' from it. initReport must run before the fill so the columns exist when the fill writes
    ''' cells.
    ''' </summary>
    Private Sub CurrentResourcesReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        szDataPath = App.gtxt_ProjectPath
        initReport()

        Select Case szReportType
            Case "S"
                GetStatusReport()
            Case "R"
                GetResourcesReport()
            Case "C"

        End Select


    End Sub

    ''' <summary>
    ''' Exports the grid to an .xls file at a path the user picks. Any error is shown in a message
    ''' box with the full exception text.
    ''' </summary>
    Private Sub ExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStripMenuItem.Click

        Dim szExportName As String
        ' The suggested name is the start picker's text followed by "Status" for "S" and
        ' "Resources" for every other type. For example, a start text of "01/03" gives
        ' "01/03Status".
        szExportName = dtStartDate.Text + IIf(szReportType = "S", "Status", "Resources")
        Try

            SaveFile.AddExtension = True
            SaveFile.FileName = szExportName
            SaveFile.DefaultExt = ".xls"

            If SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SaveFile.FileName = "" Then
                    SaveFile.FileName = szExportName
                End If
                If SaveFile.DefaultExt <> ".xls" Then
                    SaveFile.DefaultExt = ".xls"
                End If

                gdCurrentReport.PageSetup.PrintFixedRow = True
                ' PrintFixedRow is set to True right before the call so the export uses that page
                ' setup.
                gdCurrentReport.ExportToExcel(SaveFile.FileName, True, False)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the Excel handler but writes a PDF through ExportToPDF, with the same
    ''' default name and error display.
    ''' </summary>
    Private Sub AcrobatPdfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcrobatPdfToolStripMenuItem.Click
        Dim szExportName As String
        szExportName = dtStartDate.Text + IIf(szReportType = "S", "Status", "Resources")

        Try

            SaveFile.AddExtension = True
            SaveFile.FileName = szExportName
            SaveFile.DefaultExt = ".pdf"

            If SaveFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SaveFile.FileName = "" Then
                    SaveFile.FileName = szExportName
                End If
                If SaveFile.DefaultExt <> ".pdf" Then
                    SaveFile.DefaultExt = ".pdf"
                End If

                gdCurrentReport.PageSetup.PrintFixedRow = True
                gdCurrentReport.ExportToPDF(SaveFile.FileName)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the data cells and then runs the fill for the current type again, which lets a
    ''' resources report pick up changed dates. Rows added by an earlier run are kept, but they are
    ''' empty.
    ''' </summary>
    Private Sub tsGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGenerate.Click
        gdCurrentReport.Range(1, 1, gdCurrentReport.Rows - 1, gdCurrentReport.Cols - 1).ClearAll()

        Select Case szReportType
            Case "S"
                GetStatusReport()
            Case "R"
                GetResourcesReport()
            Case "C"

        End Select
    End Sub

    ''' <summary>
    ''' Writes one row per project: row ndx + 1 holds szReport(ndx). Each summary file is read in
    ''' three steps, ProjectTable, ScheduleTable and CostTable, and only the first node's attributes
    ''' (index 0) of each are used. A missing file leaves that row blank. The CostTable step relies
    ''' on values left by the earlier steps: szPercentCompleted from ScheduleTable, and nDayDiff and
    ''' nTimeGap from ProjectTable.
    ''' </summary>
    Private Sub GetStatusReport()
        Dim xmlDoc As XmlDocument = XmlHelper.CreateXmlDocument
        Dim dtExpectedStart As Date
        Dim dtExpectedCompletion As Date
        Dim nDayDiff As Long
        Dim nTimeGap As Long
        Dim ndx As Integer
        Dim coNodes As XmlNodeList
        Dim szMonthlyBudget, szButget, szActualCost, szTotalCost As String()
        Dim szExpectedStartDate, szExpectedCompletionDate As String()
        Dim szPercentCompleted, szEstimatedDelay, szStatus, szActualStartDate, szFinishDate, szRemainingWork As String()

        For ndx = 0 To nReport - 1
            Dim szSummaryPath As String

            ' Path layout is <DataPath>\remote or \local\<name>\<name>_summary.xml, depending
            ' on App.gtxt_CurrentMode.
            If App.gtxt_CurrentMode = "Online" Then
                szSummaryPath = szDataPath + "\remote\" + szReport(ndx) + "\" + szReport(ndx) + "_summary.xml"
            Else
                szSummaryPath = szDataPath + "\local\" + szReport(ndx) + "\" + szReport(ndx) + "_summary.xml"
            End If

            If IO.File.Exists(szSummaryPath) Then

                ' The one XmlDocument is used again for every project, and Load replaces its
                ' content each time.
                xmlDoc.Load(szSummaryPath)
                coNodes = xmlDoc.SelectNodes("/ProjectRoot/ProjectTable")

                If coNodes.Count > 0 Then

                    szExpectedStartDate = XmlHelper.GetAttributeArray(coNodes, "ExpectedStartDate")
                    szExpectedCompletionDate = XmlHelper.GetAttributeArray(coNodes, "ExpectedCompletionDate")
                    Dim coProjectName, coProjectDesc, coProjectManager As String()
                    coProjectName = XmlHelper.GetAttributeArray(coNodes, "ProjectName")
                    coProjectDesc = XmlHelper.GetAttributeArray(coNodes, "ProjectDescription")
                    coProjectManager = XmlHelper.GetAttributeArray(coNodes, "ProjectManager")

                    ' Column 1 shows the folder name from szReport, not the ProjectName attribute.
                    gdCurrentReport.Cell(ndx + 1, 1).Text = szReport(ndx)
                    gdCurrentReport.Cell(ndx + 1, 4).Text = szExpectedStartDate(0)
                    gdCurrentReport.Cell(ndx + 1, 5).Text = szExpectedCompletionDate(0)

                    ''calculate 
                    dtExpectedStart = Convert.ToDateTime(szExpectedStartDate(0))
                    dtExpectedCompletion = Convert.ToDateTime(szExpectedCompletionDate(0))

                    ' nDayDiff is the planned length in days and nTimeGap is the days elapsed
                    ' since the expected start, held between 0 and that length (at least one
                    ' day). They are set only when ProjectTable exists, so otherwise they keep
                    ' the previous project's values.
                    nDayDiff = DateDiff(DateInterval.Day, dtExpectedStart, dtExpectedCompletion)
                    nTimeGap = Math.Max(Math.Min(DateDiff(DateInterval.Day, dtExpectedStart, Date.Now), Math.Max(nDayDiff, 1)), 0)


                End If

                coNodes = xmlDoc.SelectNodes("/ProjectRoot/ScheduleTable")
                If coNodes.Count > 0 Then

                    szPercentCompleted = XmlHelper.GetAttributeArray(coNodes, "PercentageCompleted")
                    szEstimatedDelay = XmlHelper.GetAttributeArray(coNodes, "EstimatedDelay")
                    szStatus = XmlHelper.GetAttributeArray(coNodes, "Status")
                    szActualStartDate = XmlHelper.GetAttributeArray(coNodes, "ActualStartDate")
                    szFinishDate = XmlHelper.GetAttributeArray(coNodes, "FinishDate")
                    szEstimatedDelay = XmlHelper.GetAttributeArray(coNodes, "EstimatedDelay")
                    szRemainingWork = XmlHelper.GetAttributeArray(coNodes, "RemainingWork")


                    ' Column 3 first gets the raw text, and that text decides the branch: a
                    ' non-empty value means the project has a percentage and a status.
                    gdCurrentReport.Cell((ndx + 1), 3).Text = szPercentCompleted(0)
                    If gdCurrentReport.Cell(ndx + 1, 3).Text <> "" Then
                        ' The last character of the stored text is dropped and "%" is added for
                        ' display. The stripped number stays in szPercentCompleted(0) for the
                        ' earned-value step below. For example, a stored value ending in "%" such
                        ' as "40%" becomes "40" and is shown as "40%".
                        szPercentCompleted(0) = szPercentCompleted(0).Substring(0, szPercentCompleted(0).Length - 1)
                        gdCurrentReport.Cell(ndx + 1, 3).Text = szPercentCompleted(0) + "%"

                        gdCurrentReport.Cell(ndx + 1, 2).Text = szStatus(0)
                    Else
                        ' An empty percentage shows as 0 with the status "Not Started", in place
                        ' of the file's status.
                        gdCurrentReport.Cell(ndx + 1, 3).Text = 0
                        gdCurrentReport.Cell(ndx + 1, 2).Text = "Not Started"

                    End If
                    gdCurrentReport.Cell((ndx + 1), 8).Text = szEstimatedDelay(0)
                    gdCurrentReport.Cell((ndx + 1), 9).Text = szRemainingWork(0)


                    gdCurrentReport.Cell(ndx + 1, 6).Text = szActualStartDate(0)
                    ' Column 7 is filled only when the finish text is not empty and ends in "?",
                    ' and then that last character is removed. Any other finish text leaves the
                    ' cell blank.
                    If szFinishDate(0) <> "" Then
                        If szFinishDate(0).Substring(szFinishDate(0).Length - 1, 1) = "?" Then
                            gdCurrentReport.Cell(ndx + 1, 7).Text = szFinishDate(0).Substring(0, szFinishDate(0).Length - 1)
                        End If
                    End If

                End If

                coNodes = xmlDoc.SelectNodes("/ProjectRoot/CostTable")
                If coNodes.Count > 0 Then

                    ' These are Long, so each Double assigned to them is rounded to a whole
                    ' number. For example, a budget of 1000.6 is held as 1001 and a planned value
                    ' of 250.5 as 250. The divisions below are done in Double.
                    Dim coEarnedValue, coPlannedWorkAtDate, coTotalCost, coActualCost As Long
                    szTotalCost = XmlHelper.GetAttributeArray(coNodes, "TotalProjectCost")
                    szActualCost = XmlHelper.GetAttributeArray(coNodes, "ActualCost")
                    szMonthlyBudget = XmlHelper.GetAttributeArray(coNodes, "MonthlyBudget")
                    szButget = XmlHelper.GetAttributeArray(coNodes, "BudgetAtCompletion")


                    If szActualCost(0) = "" Then
                        szActualCost(0) = "0"
                    End If
                    If szMonthlyBudget(0) = "" Then
                        szMonthlyBudget(0) = "0"
                    End If
                    If szButget(0) = "" Then
                        szButget(0) = "0"
                    End If


                    coTotalCost = Convert.ToDouble(szButget(0))
                    ' Planned value is the budget prorated by elapsed days. For example, a budget
                    ' of 1000, 10 days elapsed and a 40-day plan give 250; after the planned
                    ' finish it is 1000. A plan of zero days counts as one day.
                    coPlannedWorkAtDate = (nTimeGap * coTotalCost) / Math.Max(nDayDiff, 1)
                    ' This is the budget times the stripped percentage figure over 100. For
                    ' example, 1000 and "40" give 400, and an empty percentage gives 0.
                    coEarnedValue = coTotalCost * IIf(szPercentCompleted(0) <> "", szPercentCompleted(0), 0) / 100
                    coActualCost = Convert.ToDouble(szActualCost(0))
                    ' Column 12 is earned value minus actual cost and column 13 is earned value
                    ' minus planned value, both shown with two decimals. For example, 400 - 300
                    ' gives "100.00".
                    gdCurrentReport.Cell(ndx + 1, 12).Text = String.Format("{0:f}", coEarnedValue - coActualCost)
                    gdCurrentReport.Cell(ndx + 1, 13).Text = String.Format("{0:f}", coEarnedValue - coPlannedWorkAtDate)


                    ' The performance ratio would divide by a zero actual cost, or be zero when
                    ' earned value is zero, and columns 14 to 16 divide by that ratio. In both
                    ' cases all four columns show NIL.
                    If coActualCost = 0 Then
                        gdCurrentReport.Cell(ndx + 1, 10).Text = "NIL"
                        gdCurrentReport.Cell(ndx + 1, 16).Text = "NIL"
                        gdCurrentReport.Cell(ndx + 1, 15).Text = "NIL"
                        gdCurrentReport.Cell(ndx + 1, 14).Text = "NIL"
                    Else
                        If coEarnedValue = 0 Then
                            gdCurrentReport.Cell(ndx + 1, 10).Text = "NIL"
                            gdCurrentReport.Cell(ndx + 1, 16).Text = "NIL"
                            gdCurrentReport.Cell(ndx + 1, 15).Text = "NIL"
                            gdCurrentReport.Cell(ndx + 1, 14).Text = "NIL"
                        Else
                            ' The ratio is earned value over actual cost. For example, a budget of
                            ' 1000, earned value 500 and actual cost 400 give 1.25. Column 14 then
                            ' gets 1000 / 1.25 = 800, column 15 gets 800 - 400 = 400, and column
                            ' 16 gets 1000 - 800 = 200.
                            gdCurrentReport.Cell(ndx + 1, 10).Text = String.Format("{0:f}", coEarnedValue / coActualCost)

                            gdCurrentReport.Cell(ndx + 1, 14).Text = String.Format("{0:f}", coTotalCost / (coEarnedValue / coActualCost))
                            gdCurrentReport.Cell(ndx + 1, 15).Text = String.Format("{0:f}", (coTotalCost / (coEarnedValue / coActualCost)) - coActualCost)
                            gdCurrentReport.Cell(ndx + 1, 16).Text = String.Format("{0:f}", coTotalCost - (coTotalCost / (coEarnedValue / coActualCost)))


                        End If
                    End If
                    ' Column 11 is earned value over planned value. It shows NIL when planned
                    ' value is 0, as it is before the expected start (nTimeGap of 0) or with a
                    ' zero budget. For example, 400 over 250 gives 1.60.
                    If coPlannedWorkAtDate = 0 Then
                        gdCurrentReport.Cell(ndx + 1, 11).Text = "NIL"
                    Else
                        gdCurrentReport.Cell(ndx + 1, 11).Text = String.Format("{0:f}", (coEarnedValue / coPlannedWorkAtDate))
                    End If


                End If

            End If
            ' Adds a row before the last row once ndx reaches Rows - 2, so the grid always has a
            ' row for the next project. For example, with 5 rows, ndx 3 adds a sixth row, and row
            ' 5 is ready for ndx 4.
            If ndx >= gdCurrentReport.Rows - 2 Then
                gdCurrentReport.InsertRow(gdCurrentReport.Rows - 1, 1)
            End If
        Next
        gdCurrentReport.AutoRedraw = True
        gdCurrentReport.Refresh()
    End Sub

    ''' <summary>
    ''' Writes one row per resource task that falls in the picked date range. ridx1 is the next free
    ''' grid row and runs across all projects, so the rows of later projects follow those of earlier
    ''' ones. Any exception stops the fill, leaves the rows already written, and goes to
    ''' kpmslib.SendPCInfo together with App.bConnected.
    ''' </summary>
    Private Sub GetResourcesReport()

        Dim idx, ridx, ridx1 As Integer
        Dim szChartPath As String
        Dim oProject As Project
        Dim oProjectView As ProjectView
        Try

            ridx1 = 1
            For ridx = 0 To nReport - 1
                If App.gtxt_CurrentMode = "Online" Then
                    ' Path layout is <DataPath>\remote or \local\<name>\<name>_chart.xml.
                    szChartPath = szDataPath + "\remote\" + szReport(ridx) + "\" + szReport(ridx) + "_chart.xml"
                Else
                    szChartPath = szDataPath + "\local\" + szReport(ridx) + "\" + szReport(ridx) + "_chart.xml"
                End If

                If IO.File.Exists(szChartPath) Then
                    ' The chart file is opened through a ProjectView, and the project it holds
                    ' becomes oProject.
                    oProjectView = New ProjectView()
                    oProject = New Project()
                    oProjectView.Open(szChartPath)
                    oProject = oProjectView.Project
                    Dim oTask As New Task

                    For idx = 0 To oProject.Resources.Count - 1
                        Dim bSet As Boolean = False

                        ' The resource and project names go only on the resource's first row.
                        ' Later task rows for the same resource leave these two cells blank.
                        gdCurrentReport.Cell(ridx1, 1).Text = oProject.Resources(idx).Name
                        gdCurrentReport.Cell(ridx1, 2).Text = oProject.Name
                        For Each oTask In oProject.Resources(idx).Tasks
                            ' A task is taken if it starts in the range, finishes in the range, or
                            ' covers the whole range. For example, with a range of the 10th to the
                            ' 20th, a task from the 5th to the 12th passes on its finish, and one
                            ' from the 1st to the 30th passes on the third test.
                            If (oTask.Start >= dtStartDate.Value And oTask.Start <= dtEndDate.Value) Or (oTask.Finish >= dtStartDate.Value And oTask.Finish <= dtEndDate.Value) Or (oTask.Start <= dtStartDate.Value And oTask.Finish >= dtEndDate.Value) Then
                                Dim Duration As Double
                                gdCurrentReport.Cell(ridx1, 3).Text = oTask.Name
                                ' The denominator is the task's own length in hours: its days
                                ' times the day's hours when the duration text is in days, else
                                ' its work.
                                If oTask.DurationString.Contains("d") Then

                                    Duration = oTask.Duration * oProject.Schedule.WeekdaySchedules.DayDuration
                                Else
                                    Duration = oTask.Work
                                End If
                                ' Completion percent is completed work over that denominator,
                                ' rounded to 2 places. For example, 8 over 16 gives 50. A task of
                                ' no duration, such as a milestone, shows NIL rather than dividing
                                ' by it.
                                If Duration = 0 Then
                                    gdCurrentReport.Cell(ridx1, 4).Text = "NIL"
                                Else
                                    ' The Duration variable is used again here to hold the
                                    ' percentage.
                                    Duration = Math.Round((oTask.CompletedWork / Duration) * 100, 2)
                                    gdCurrentReport.Cell(ridx1, 4).Text = Duration.ToString + "%"
                                End If
                                gdCurrentReport.Cell(ridx1, 5).Text = oTask.StatusString
                                gdCurrentReport.Cell(ridx1, 6).Text = oTask.PriorityString
                                gdCurrentReport.Cell(ridx1, 7).Text = oTask.Start
                                gdCurrentReport.Cell(ridx1, 8).Text = oTask.Finish
                                gdCurrentReport.Cell(ridx1, 9).Text = oTask.Estimation
                                gdCurrentReport.Cell(ridx1, 10).Text = oTask.DurationString
                                gdCurrentReport.Cell(ridx1, 11).Text = oTask.CompletedWorkString
                                gdCurrentReport.Cell(ridx1, 12).Text = oTask.CostString
                                gdCurrentReport.Cell(ridx1, 13).Text = oTask.RemainingWorkString
                                gdCurrentReport.Cell(ridx1, 14).Text = oTask.WorkString
                                gdCurrentReport.Cell(ridx1, 15).Text = oTask.NotesString
                                ' Each matching task takes its own row, and bSet records that this
                                ' resource produced at least one row.
                                ridx1 = ridx1 + 1
                                bSet = True

                                If ridx1 >= gdCurrentReport.Rows - 2 Then
                                    gdCurrentReport.InsertRow(gdCurrentReport.Rows - 1, 1)
                                End If
                            Else
                                ' An out-of-range task writes NIL into the current row's task
                                ' cell. A later matching task overwrites that cell, because the
                                ' row does not advance here.
                                gdCurrentReport.Cell(ridx1, 3).Text = "NIL"
                            End If
                        Next

                        ' A resource with no task in the range, including one with no tasks, still
                        ' gets one row with NIL as its task, so it appears in the report.
                        If bSet = False Then
                            gdCurrentReport.Cell(ridx1, 3).Text = "NIL"
                            ridx1 = ridx1 + 1
                        End If

                        ' Checked again after each resource so a spare row exists before the next
                        ' resource or project writes to ridx1.
                        If ridx1 >= gdCurrentReport.Rows - 2 Then
                            gdCurrentReport.InsertRow(gdCurrentReport.Rows - 1, 1)
                        End If

                    Next


                End If
            Next
        Catch ex As Exception
            kpmslib.SendPCInfo(App.bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws a bar in columns 3 and 4 of data rows for either report type. The header row and blank
    ''' cells are skipped.
    ''' </summary>
    Private Sub gdCurrentReport_OwnerDrawCell(ByVal Sender As Object, ByVal e As FlexCell.Grid.OwnerDrawCellEventArgs) Handles gdCurrentReport.OwnerDrawCell
        Dim rc As Rectangle
        If e.Row = 0 Then Exit Sub
        If Len(Trim(gdCurrentReport.Cell(e.Row, e.Col).Text)) = 0 Then Exit Sub
        Select Case e.Col
            Case 3
                rc = e.Bounds
                rc.Inflate(-2, -2)
                ' The bar leaves 33 pixels on the right of the cell, and its width is that
                ' remaining width scaled by the cell's numeric value, capped at 1. For example,
                ' 100 pixels of room and a value of 0.5 give a 50-pixel bar.
                rc.Width = rc.Width - 33
                rc.Width = rc.Width * Math.Min(gdCurrentReport.Cell(e.Row, e.Col).SingleValue, 1)
                e.Graphics.FillRectangle(Brushes.Gold, rc)
                ' A gold rectangle is filled first, and then a lighter one 1 pixel inside it, so
                ' the bar shows a gold outline.
                rc.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.LightGoldenrodYellow, rc)
            Case 4
                rc = e.Bounds
                rc.Inflate(-2, -2)
                rc.Width = rc.Width - 33
                rc.Width = rc.Width * Math.Min(gdCurrentReport.Cell(e.Row, e.Col).SingleValue, 1)
                e.Graphics.FillRectangle(Brushes.Gold, rc)
                rc.Inflate(-1, -1)
                e.Graphics.FillRectangle(Brushes.LightGoldenrodYellow, rc)
        End Select
    End Sub

    Private Sub tsPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPreview.Click
        gdCurrentReport.PrintPreview()
    End Sub

    ''' <summary>
    ''' Keeps the start no later than the end by moving the start back to the end date. For example,
    ''' with an end of the 10th, picking the 15th sets the start to the 10th. The value set here
    ''' raises the event again, but the test is then false, so it stops.
    ''' </summary>
    Private Sub dtStartDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtStartDate.TextChanged, dtStartDate.ValueChanged
        If dtStartDate.Value > dtEndDate.Value Then
            dtStartDate.Value = dtEndDate.Value
        End If
    End Sub

    ''' <summary>
    ''' Works the other way round from the start handler: an end set before the start is moved up to
    ''' the start date.
    ''' </summary>
    Private Sub dtEndDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtEndDate.TextChanged, dtEndDate.ValueChanged
        If dtEndDate.Value < dtStartDate.Value Then
            dtEndDate.Value = dtStartDate.Value
        End If
    End Sub
End Class
