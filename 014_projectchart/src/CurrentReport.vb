' Shows one of several project reports in a FlexCell grid, picked by the one-letter code in
' szReportType. On load, initReport styles the grid and lays out headers for that code. A
' dispatcher then calls the matching builder, and the Generate button clears the grid body and
' runs the same dispatch again without a new layout. Builders read the in-memory project pjCurrent
' and the bracketed values in task tags, or per-project XML files under szProjectPath. The caller
' must set the public fields before the form loads, because Load reads them at once. The filled
' grid can be previewed or exported to Excel or PDF.
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports DlhSoft.ProjectManagement.Framework
Imports FlexCell
Imports System.Xml
''' <summary>
''' The public fields are read but not set by other code in this class, apart from szProjectPath.
''' BudgetReport can shorten szProjectPath through its ByRef parameter.
''' </summary>
Public Class CurrentReport

#Region "Varaibles Declaration"
    ''' <summary>
    ''' Project folder names. GetStatusReport and GetResourcesReport use each one twice: as a
    ''' subfolder of szProjectPath and as the prefix of the XML file inside it. Those loops read
    ''' only the first nReport entries, so the array must hold at least nReport items.
    ''' </summary>
    Public szReport() As String
    Public nReport As Integer
    ''' <summary>
    ''' initReport has layouts for X, S, A, T, M, C and B. Load and Generate dispatch builders for
    ''' S, R, T, C, B, M and A.
    ''' </summary>
    Public szReportType As String
    ''' <summary>
    ''' Passed with every exception the report builders catch to kpmslib.SendPCInfo.
    ''' </summary>
    Public bConnected As Boolean
    ''' <summary>
    ''' Root data folder. The status and resources reports append "\remote\" or "\local\" to it. The
    ''' summary and budget reports first cut it at the last occurrence of szProjectID.
    ''' </summary>
    Public szProjectPath As String
    ''' <summary>
    ''' Only the exact text "Online" selects the remote folder. Any other value, including an empty
    ''' string, selects the local one.
    ''' </summary>
    Public szMode As String
    ''' <summary>
    ''' Names both the project folder and the "&lt;ID&gt;_summary.xml" file read by the summary and
    ''' budget reports.
    ''' </summary>
    Public szProjectID As String
    ''' <summary>
    ''' The in-memory project read by the summary, top-level, current-activities, milestone and
    ''' assignment reports. If it is Nothing, those builders throw on first use, and the exception
    ''' goes to SendPCInfo.
    ''' </summary>
    Public pjCurrent As Project
#End Region

#Region "Initialize Report"
    ''' <summary>
    ''' Styles the grid, clears its body and builds the headers for szReportType. Column 0 and row 0
    ''' are outside the body range, so only layout A wipes their old text. Everything runs inside a
    ''' Try with an empty Catch, so an exception silently stops the rest of the setup, including the
    ''' final lock and refresh.
    ''' </summary>
    Private Sub initReport()
        Try

            ' nStart is the first row of each label block in layout X. ColStatus is the column
            ' holding that block's second set of labels.
            Dim ColStatus, nStart As Integer

            nStart = 2
            ColStatus = 0

            With gdCurrentReport
                .DrawMode = DrawModeEnum.DrawOwner
                .ExtendLastCol = True
                ' Uses Rows and Cols as they are before this layout resizes the grid, so the range
                ' covers whatever size the previous layout or the form designer left.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False

                ' Clears content from row 1 and column 1 onward. Header text in row 0 and column 0
                ' from an earlier layout stays unless a layout overwrites it.
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
                .DisplayFocusRect = False
                .FixedRowColStyle = FixedRowColStyleEnum.flexStyleUnicols

                .DefaultFont = New Font("Tahoma", 8.0!)
                .BorderStyle = BorderStyleEnum.flexBorderFlat
                .BackColorFixed = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(214, Byte), Integer))
                .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(230, Byte), Integer))
                .BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(214, Byte), Integer))

                .BackColor1 = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(247, Byte), Integer))
                .BackColor2 = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
                .CellBorderColorFixed = System.Drawing.Color.Black
                .GridColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(231, Byte), Integer))

                ' Each case sets the grid size, header text, column widths and form title for one
                ' report type. A code with no case, such as R, keeps the current grid size and
                ' headers.
                Select Case szReportType
                    Case "X"
                        ' Layout X places labels in blocks down column 1, with a matching set in
                        ' column 5. The first block starts at row 2, so "Finish" lands at row 3,
                        ' column 5.
                        ColStatus = 5
                        .Rows = 30
                        .Cols = 8
                        .Cell(nStart, 1).Text = "Date"
                        .Cell(nStart + 1, 1).Text = "Start"
                        .Cell(nStart + 2, 1).Text = "Baseline Start"
                        .Cell(nStart + 3, 1).Text = "Actual Start"
                        .Cell(nStart + 4, 1).Text = "Start Variance"
                        .Cell(nStart + 1, ColStatus).Text = "Finish"
                        .Cell(nStart + 2, ColStatus).Text = "Baseline Finish"
                        .Cell(nStart + 3, ColStatus).Text = "Actual Finish"
                        .Cell(nStart + 4, ColStatus).Text = "Finish Variance"

                        ' The following blocks start at rows 6, 11, 16 and 21. Each block puts a
                        ' title on its first row and the detail labels on the rows after it.
                        nStart = 6
                        .Cell(nStart, 1).Text = "Duration"
                        .Cell(nStart + 1, 1).Text = "Scheduled"
                        .Cell(nStart + 2, 1).Text = "Baseline"
                        .Cell(nStart + 3, 1).Text = "Variance"
                        .Cell(nStart + 1, ColStatus).Text = "Remaining"
                        .Cell(nStart + 2, ColStatus).Text = "Actual"
                        .Cell(nStart + 3, ColStatus).Text = "Percent Complete"

                        nStart = 11
                        .Cell(nStart, 1).Text = "Work"
                        .Cell(nStart + 1, 1).Text = "Scheduled"
                        .Cell(nStart + 2, 1).Text = "Baseline"
                        .Cell(nStart + 3, 1).Text = "Variance"
                        .Cell(nStart + 1, ColStatus).Text = "Remaining"
                        .Cell(nStart + 2, ColStatus).Text = "Actual"
                        .Cell(nStart + 3, ColStatus).Text = "Percent Complete"

                        nStart = 16
                        .Cell(nStart, 1).Text = "Cost"
                        .Cell(nStart + 1, 1).Text = "Scheduled"
                        .Cell(nStart + 2, 1).Text = "Baseline"
                        .Cell(nStart + 3, 1).Text = "Variance"
                        .Cell(nStart + 1, ColStatus).Text = "Remaining"
                        .Cell(nStart + 2, ColStatus).Text = "Actual"

                        nStart = 21
                        .Cell(nStart, 1).Text = "Task Status"
                        .Cell(nStart + 1, 1).Text = "Tasks not yet started"
                        .Cell(nStart + 2, 1).Text = "Tasks in progress"
                        .Cell(nStart + 3, 1).Text = "Tasks completed"
                        .Cell(nStart + 4, 1).Text = "Total Tasks"
                        .Cell(nStart, ColStatus).Text = "Resource Status"
                        .Cell(nStart + 1, ColStatus).Text = "Work Resources"
                        .Cell(nStart + 2, ColStatus).Text = "Overallocated Work Resources"
                        .Cell(nStart + 3, ColStatus).Text = "Percent Complete"
                        .Cell(nStart + 4, ColStatus).Text = "Total Resources"

                        ' Sets a width of 100 for columns 1 through 8. Column 0 keeps its current
                        ' width.
                        .Column(1).Width = 100
                        .Column(2).Width = 100
                        .Column(3).Width = 100
                        .Column(4).Width = 100
                        .Column(5).Width = 100
                        .Column(6).Width = 100
                        .Column(7).Width = 100
                        .Column(8).Width = 100
                        ' Freezes the two leftmost columns so the label column stays visible when
                        ' scrolling sideways.
                        .FrozenCols = 2
                        Me.Text = "Project Summary Report"
                        ' Every case in this selection hides the date range controls. Only a type
                        ' with no case here leaves them in their designed state.
                        ' GetResourcesReport filters tasks by those two dates.
                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False
                    ' Layout S puts the row labels in column 0, the current project in column 1
                    ' and baseline pairs from column 2 on. SummaryReport writes baseline n to
                    ' column 2n+2 and its difference to 2n+3, so 16 columns hold baselines 0
                    ' through 6.
                    Case "S"
                        .Cols = 16
                        .Rows = 14

                        ' Rows 1 to 13 here match the rows SummaryReport fills, such as row 11 for
                        ' Total Cost.
                        .Cell(0, 1).Text = "Current Project"
                        .Cell(1, 0).Text = "Start Date"
                        .Cell(2, 0).Text = "Finish Date"
                        .Cell(3, 0).Text = "Completed"
                        .Cell(4, 0).Text = "Status"
                        .Cell(5, 0).Text = "Tasks"
                        .Cell(6, 0).Text = "Duration"
                        .Cell(7, 0).Text = "Resources"
                        .Cell(8, 0).Text = "Budget"
                        .Cell(9, 0).Text = "Estimated Delay"
                        .Cell(10, 0).Text = "Completed Percentage"
                        .Cell(11, 0).Text = "Total Cost"
                        .Cell(12, 0).Text = "Actual Start"
                        .Cell(13, 0).Text = "Actual Finish"

                        ' Columns 0 to 10 are set to 200 wide and columns 11 to 15 to 100.
                        .Column(0).Width = 200
                        .Column(1).Width = 200
                        .Column(2).Width = 200
                        .Column(3).Width = 200
                        .Column(4).Width = 200
                        .Column(5).Width = 200
                        .Column(6).Width = 200
                        .Column(7).Width = 200
                        .Column(8).Width = 200
                        .Column(9).Width = 200
                        .Column(10).Width = 200
                        .Column(11).Width = 100
                        .Column(12).Width = 100
                        .Column(13).Width = 100
                        .Column(14).Width = 100
                        .Column(15).Width = 100
                        .FrozenCols = 2
                        Me.Text = "Project Summary Report"

                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False

                    ' Layout A wipes all text, headers included, before shrinking to 2 rows.
                    ' AssignmentReport then inserts rows as it goes. The range uses the old size,
                    ' so it clears text the previous layout left in row 0 and column 0.
                    Case "A"
                        .Range(0, 0, .Rows - 1, .Cols - 1).ClearText()

                        .Cols = 7
                        .Rows = 2
                        ' Makes columns 0 and 1 fixed, so the resource name column is styled like
                        ' a header column.
                        .FixedCols = 2
                        .Cell(0, 1).Text = "Resource Name"
                        .Cell(0, 2).Text = "Task"
                        .Cell(0, 3).Text = "Standard Rate"
                        .Cell(0, 4).Text = "Overtime Rate"
                        .Cell(0, 5).Text = "Total Cost"
                        .Cell(0, 6).Text = "Cost Type"
                        ' Widens column 2 for the task names that AssignmentReport writes there.
                        .Column(2).Width = 250
                        .FrozenCols = 2
                        Me.Text = "Assignments Report"

                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False
                    ' Layout T sets 10 columns but labels only columns 1 to 7. It leaves the row
                    ' count as it is, and TopLevelReport adds rows as needed.
                    Case "T"
                        .Cols = 10
                        .Cell(0, 1).Text = "Task Name"
                        .Cell(0, 2).Text = "Start Date"
                        .Cell(0, 3).Text = "Finish Date"
                        .Cell(0, 4).Text = "Completed"
                        .Cell(0, 5).Text = "Status"
                        .Cell(0, 6).Text = "Duration"
                        .Cell(0, 7).Text = "Resources"
                        .Column(1).Width = 250
                        .FrozenCols = 2
                        Me.Text = "Top Level Report"

                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False
                    ' Layout M uses three columns: a group label in column 0, and the name and
                    ' start date of each milestone task.
                    Case "M"
                        .Cols = 3
                        .Cell(0, 1).Text = "Task Name"
                        .Cell(0, 2).Text = "Start Date"
                        .Column(0).Width = 150
                        .Column(1).Width = 250
                        .FrozenCols = 2
                        Me.Text = "Milestones Report"

                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False
                    ' Layout C matches T, except that column 5 shows cost instead of status.
                    ' CurrentActivities writes its group labels into column 0, which is widened
                    ' for them.
                    Case "C"
                        .Cols = 10
                        .Cell(0, 1).Text = "Task Name"
                        .Cell(0, 2).Text = "Start Date"
                        .Cell(0, 3).Text = "Finish Date"
                        .Cell(0, 4).Text = "Completed"
                        .Cell(0, 5).Text = "Cost"
                        .Cell(0, 6).Text = "Duration"
                        .Cell(0, 7).Text = "Resources"
                        .Column(0).Width = 150
                        .Column(1).Width = 250
                        .FrozenCols = 2
                        Me.Text = "Current Activities Report"

                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False
                    ' Layout B has five data columns, filled by BudgetReport from the TaskDetails
                    ' nodes of the summary file.
                    Case "B"
                        .Cols = 6
                        .Cell(0, 1).Text = "Task Name"
                        .Cell(0, 2).Text = "Start Date"
                        .Cell(0, 3).Text = "Finish Date"
                        .Cell(0, 4).Text = "Budget"
                        .Cell(0, 5).Text = "Resources"
                        .Column(1).Width = 250
                        .FrozenCols = 2
                        Me.Text = "Budget of Tasks Report"

                        lblStartdate.Visible = False
                        lblEndDate.Visible = False
                        dtStartDate.Visible = False
                        dtEndDate.Visible = False
                End Select
                ' Locks the body using the new Rows and Cols, so users cannot edit the report
                ' cells. Row 0 and column 0 are outside this range.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = True

            End With

            ' Turns on both scroll bars and automatic redraw, then repaints once so the new layout
            ' appears before any builder runs.
            gdCurrentReport.ScrollBars = ScrollBarsEnum.flexScrollBoth
            gdCurrentReport.AutoRedraw = True
            gdCurrentReport.Refresh()

        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' initReport must run before the builder so that the grid is already sized and labelled when
    ''' data is written into it.
    ''' </summary>
    Private Sub CurrentReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        initReport()

        ' This selection is the same as the one in tsGenerate_Click. A code with no case, such as
        ' X, gets a layout but no data.
        Select Case szReportType
            Case "S"
                SummaryReport(szProjectPath, szProjectID)
            Case "R"
                GetResourcesReport()
            Case "T"
                TopLevelReport()
            Case "C"
                CurrentActivities()
            Case "B"
                BudgetReport(szProjectPath)
            Case "M"
                MileStoneReport()
            Case "A"
                AssignmentReport()

        End Select

    End Sub
#End Region

#Region "Save As"
    ''' <summary>
    ''' Builds a default file name from the start date control's text plus "Status" for type S, or
    ''' "Resources" for every other type. The date controls are hidden for most layouts, but their
    ''' text is still read here.
    ''' </summary>
    Private Sub ExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStripMenuItem.Click
        Dim szFileName As String
        szFileName = dtStartDate.Text + IIf(szReportType = "S", "Status", "Resources")


        Try
            SaveFile.AddExtension = True
            SaveFile.FileName = szFileName
            SaveFile.DefaultExt = ".xls"

            ' Exports only when the user confirms the dialog. A cancel leaves everything
            ' untouched.
            If SaveFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Falls back to the default name when the dialog returns an empty file name.
                If SaveFile.FileName = "" Then
                    SaveFile.FileName = szFileName

                End If

                If SaveFile.DefaultExt <> ".xls" Then
                    SaveFile.DefaultExt = ".xls"
                End If

                ' Sets the fixed row to print before exporting, so the export uses the same page
                ' setup as printing.
                gdCurrentReport.PageSetup.PrintFixedRow = True
                gdCurrentReport.ExportToExcel(SaveFile.FileName, True, False)
            End If
        Catch ex As Exception
            ' Shows export errors to the user in a message box. The report builders send theirs
            ' through SendPCInfo instead.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as the Excel export, but with a ".pdf" default extension and the grid's PDF
    ''' export.
    ''' </summary>
    Private Sub AcrobatPdfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcrobatPdfToolStripMenuItem.Click
        Dim szFileName As String
        szFileName = dtStartDate.Text + IIf(szReportType = "S", "Status", "Resources")

        Try
            SaveFile.AddExtension = True
            SaveFile.FileName = szFileName
            SaveFile.DefaultExt = ".pdf"

            If SaveFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If SaveFile.FileName = "" Then
                    SaveFile.FileName = szFileName
                End If

                If SaveFile.DefaultExt <> ".pdf" Then
                    SaveFile.DefaultExt = ".pdf"
                End If

                gdCurrentReport.PageSetup.PrintFixedRow = True
                ' Writes the grid to the chosen path as a PDF.
                gdCurrentReport.ExportToPDF(SaveFile.FileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Generate reports"
    ''' <summary>
    ''' Clears the body from row 1 and column 1, keeping the headers, and reruns the builder for the
    ''' current type. initReport does not run again, so rows a builder added earlier stay in the
    ''' grid. For type B, szProjectPath may already have been shortened by the previous run.
    ''' </summary>
    Private Sub tsGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGenerate.Click
        gdCurrentReport.Range(1, 1, gdCurrentReport.Rows - 1, gdCurrentReport.Cols - 1).ClearAll()
        Select Case szReportType
            Case "S"
                SummaryReport(szProjectPath, szProjectID)
            Case "R"
                GetResourcesReport()
            Case "T"
                TopLevelReport()
            Case "C"
                CurrentActivities()
            Case "M"
                MileStoneReport()
            Case "B"
                BudgetReport(szProjectPath)
            Case "A"
                AssignmentReport()
        End Select

    End Sub
#End Region

#Region "Get status reports"
    ''' <summary>
    ''' Reads "&lt;ID&gt;_summary.xml" for each listed project and fills one grid row per project.
    ''' Project n goes to row n+1. The row holds dates from the project table, progress fields from
    ''' the schedule table and cost ratios from the cost table. This method has no Try block, so a
    ''' date or number that fails to convert propagates to its caller.
    ''' </summary>
    Private Sub GetStatusReport()
        ' One document is reused for every project. Each Load replaces the previous contents.
        Dim xmlDoc As Xml.XmlDocument = XmlHelper.CreateXmlDocument

        Dim nRow, nCol As Integer
        Dim EndDate, StartDate As Date
        Dim nDays, nToday As Long

        Dim xmlNodelist As XmlNodeList
        Dim ActualStartDate() As String
        Dim ActualCost() As String
        Dim ActualFinishDate() As String
        Dim szStartDate() As String
        Dim szEndDate() As String
        Dim szAmount() As String
        Dim szPercentComplete() As String
        Dim szRemainingWork() As String
        Dim szEstimatedDelay() As String
        Dim szFinishDate() As String
        Dim szMonthlyBudget() As String
        Dim szCost() As String
        Dim szBudget() As String
        Dim szProjectName() As String
        Dim szProjectDesc() As String
        Dim szProjectManager() As String
        Dim szStatus() As String
        Dim nBudget, nScheduled As Long
        Dim szFilePath As String

        With gdCurrentReport
            ' The row index follows the project index, so a project whose file is missing leaves
            ' its row empty instead of closing the gap.
            For nRow = 0 To nReport - 1

                If szMode = "Online" Then
                    szFilePath = szProjectPath + "\remote\" + szReport(nRow) + "\" + szReport(nRow) + "_summary.xml"
                Else
                    szFilePath = szProjectPath + "\local\" + szReport(nRow) + "\" + szReport(nRow) + "_summary.xml"
                End If

                ' A missing summary file is skipped without any message.
                If System.IO.File.Exists(szFilePath) Then
                    xmlDoc.Load(szFilePath)

                    ' Each attribute array is read only at index 0, so when several ProjectTable
                    ' nodes exist, only the first one counts.
                    xmlNodelist = xmlDoc.SelectNodes("/ProjectRoot/ProjectTable")
                    If xmlNodelist.Count > 0 Then
                        szStartDate = XmlHelper.GetAttributeArray(xmlNodelist, "ExpectedStartDate")
                        szEndDate = XmlHelper.GetAttributeArray(xmlNodelist, "ExpectedCompletionDate")
                        szProjectName = XmlHelper.GetAttributeArray(xmlNodelist, "ProjectName")
                        szProjectDesc = XmlHelper.GetAttributeArray(xmlNodelist, "ProjectDescription")
                        szProjectManager = XmlHelper.GetAttributeArray(xmlNodelist, "ProjectManager")

                        .Cell(nRow + 1, 1).Text = szReport(nRow)

                        .Cell(nRow + 1, 4).Text = szStartDate(0)
                        .Cell(nRow + 1, 5).Text = szEndDate(0)

                        StartDate = Convert.ToDateTime(szStartDate(0))
                        EndDate = Convert.ToDateTime(szEndDate(0))
                        ' nDays is the planned span in days and nToday is the number of days
                        ' elapsed since the planned start. For example, a 30-day plan that began
                        ' 10 days ago gives nDays 30 and nToday 10. Before the start, nToday is
                        ' negative, and after the end it exceeds nDays.
                        nDays = DateDiff(DateInterval.Day, StartDate, EndDate)
                        nToday = DateDiff(DateInterval.Day, StartDate, Date.Now)
                    End If

                    xmlNodelist = xmlDoc.SelectNodes("/ProjectRoot/ScheduleTable")
                    If xmlNodelist.Count > 0 Then
                        szPercentComplete = XmlHelper.GetAttributeArray(xmlNodelist, "PercentageCompleted")
                        szEstimatedDelay = XmlHelper.GetAttributeArray(xmlNodelist, "EstimatedDelay")
                        szStatus = XmlHelper.GetAttributeArray(xmlNodelist, "Status")
                        ActualStartDate = XmlHelper.GetAttributeArray(xmlNodelist, "ActualStartDate")
                        szFinishDate = XmlHelper.GetAttributeArray(xmlNodelist, "FinishDate")
                        szEstimatedDelay = XmlHelper.GetAttributeArray(xmlNodelist, "EstimatedDelay")
                        szRemainingWork = XmlHelper.GetAttributeArray(xmlNodelist, "RemainingWork")


                        ' A non-empty value loses its last character and gets "%" put back, so
                        ' "40%" still displays as "40%". szPercentComplete(0) is left as "40" for
                        ' the cost figures below. An empty value shows 0 and forces the status to
                        ' "Not Started".
                        .Cell(nRow + 1, 3).Text = szPercentComplete(0) 'Percentage Complete
                        If Not (.Cell(nRow + 1, 3).Text = "") Then
                            szPercentComplete(0) = szPercentComplete(0).Substring(0, szPercentComplete(0).Length - 1)
                            .Cell(nRow + 1, 3).Text = szPercentComplete(0) + "%"
                            .Cell(nRow + 1, 2).Text = szStatus(0) 'Status
                        Else
                            .Cell(nRow + 1, 3).Text = CStr(0)
                            .Cell(nRow + 1, 2).Text = "Not Started" 'Status
                        End If

                        .Cell(nRow + 1, 8).Text = szEstimatedDelay(0) 'Estimated Delay
                        .Cell(nRow + 1, 9).Text = szRemainingWork(0)
                        .Cell(nRow + 1, 6).Text = ActualStartDate(0) 'Actual Start
                        ' Column 7 is filled only when the finish date text ends in "?", and then
                        ' it is shown without that last character. Any other finish date leaves
                        ' the column blank.
                        If (szFinishDate(0) <> "") Then
                            If szFinishDate(0).Substring(szFinishDate(0).Length - 1, 1) = "?" Then
                                .Cell(nRow + 1, 7).Text = szFinishDate(0).Substring(0, szFinishDate(0).Length - 1) 'Actual Finish
                            End If
                        End If
                    End If

                    xmlNodelist = xmlDoc.SelectNodes("/ProjectRoot/CostTable")
                    If xmlNodelist.Count > 0 Then


                        szAmount = XmlHelper.GetAttributeArray(xmlNodelist, "TotalProjectCost")
                        szCost = XmlHelper.GetAttributeArray(xmlNodelist, "ActualCost")
                        szMonthlyBudget = XmlHelper.GetAttributeArray(xmlNodelist, "MonthlyBudget")
                        szBudget = XmlHelper.GetAttributeArray(xmlNodelist, "BudgetAtCompletion")

                        ' Empty cost and budget fields become "0", so the conversions below get a
                        ' number and not an empty string.
                        If szCost(0) = "" Then
                            szCost(0) = "0"
                        End If

                        If szMonthlyBudget(0) = "" Then
                            szMonthlyBudget(0) = "0"
                        End If
                        If szBudget(0) = "" Then
                            szBudget(0) = "0"
                        End If

                        ' Assigning to a Long rounds the budget to a whole number.
                        nBudget = Convert.ToDouble(szBudget(0))
                        ' nScheduled is the share of the budget matching the time elapsed. For
                        ' example, a budget of 3000 with 10 of 30 days gone gives 1000. If the
                        ' planned start and end fall on the same day, nDays is 0. The division
                        ' then yields a non-finite value that cannot be stored in a Long, so the
                        ' conversion throws.
                        nScheduled = nToday * nBudget / nDays
                        ' When the percent text is empty, IIf supplies 0, so MonthlyTotal is 0 and
                        ' the index columns below show NIL.
                        Dim MonthlyTotal As Long = nBudget * IIf(Not (szPercentComplete(0) = ""), szPercentComplete(0), 0)
                        Dim nCost As Long = Convert.ToDouble(szCost(0))

                        .Cell(nRow + 1, 12).Text = String.Format("{0:f}", MonthlyTotal - nCost) 'Variance
                        .Cell(nRow + 1, 13).Text = String.Format("{0:f}", MonthlyTotal - nScheduled) 'Variance

                        ' All four ratio columns divide by nCost, directly or through MonthlyTotal
                        ' / nCost. So a zero in either value shows NIL instead of dividing by
                        ' zero.
                        If nCost = 0 Then
                            .Cell(nRow + 1, 10).Text = "NIL"
                            .Cell(nRow + 1, 16).Text = "NIL"
                            .Cell(nRow + 1, 15).Text = "NIL"
                            .Cell(nRow + 1, 14).Text = "NIL"
                        ElseIf MonthlyTotal = 0 Then
                            .Cell(nRow + 1, 10).Text = "NIL"
                            .Cell(nRow + 1, 16).Text = "NIL"
                            .Cell(nRow + 1, 15).Text = "NIL"
                            .Cell(nRow + 1, 14).Text = "NIL"
                        Else
                            ' Worked example: MonthlyTotal 1500 and cost 1000 give a ratio of
                            ' 1.50. With a budget of 3000, column 16 is 3000 / 1.5 = 2000.00,
                            ' column 15 is 2000 - 1000 = 1000.00 and column 14 is 3000 - 2000 =
                            ' 1000.00.
                            .Cell(nRow + 1, 10).Text = String.Format("{0:f}", MonthlyTotal / nCost) 'CPI
                            .Cell(nRow + 1, 16).Text = String.Format("{0:f}", nBudget / (MonthlyTotal / nCost)) 'Estimated Completed
                            .Cell(nRow + 1, 15).Text = String.Format("{0:f}", nBudget / (MonthlyTotal / nCost) - nCost) 'ETC
                            .Cell(nRow + 1, 14).Text = String.Format("{0:f}", nBudget - (nBudget / (MonthlyTotal / nCost))) 'VAC
                        End If

                        ' nScheduled is 0 on the planned start day, or whenever the budget is 0.
                        ' The index then shows NIL instead of dividing by zero.
                        If nScheduled = 0 Then
                            .Cell(nRow + 1, 11).Text = "NIL" 'SPI
                        Else
                            .Cell(nRow + 1, 11).Text = String.Format("{0:f}", MonthlyTotal / nScheduled) 'SPI
                        End If

                    End If

                End If

                ' Keeps a spare row ahead of the next project. For example, with 10 rows, project
                ' 8 fills row 9, and a row is inserted so project 9 can use row 10.
                If nRow >= .Rows - 2 Then
                    .InsertRow(.Rows - 1, 1)

                End If
            Next
        End With
        gdCurrentReport.AutoRedraw = True
        gdCurrentReport.Refresh()

    End Sub
#End Region

#Region "Get resources reports"
    ''' <summary>
    ''' For each listed project, opens its "&lt;ID&gt;_chart.xml" in a fresh ProjectView. For every
    ''' resource, it writes one row per assigned task that overlaps the chosen date range, or a
    ''' single NIL row when none does. Rows run on continuously across projects, starting at row 1.
    ''' </summary>
    Private Sub GetResourcesReport()
        Dim dblPercentComplete As Double
        Dim nDateRow, nCol, nRow As Integer
        Dim szFilePath As String
        Dim pjTmpProject As Project
        Dim ProjectView1 As ProjectView
        Dim resTask As Task
        Dim bResults As Boolean


        Try

            ' nDateRow is the next free grid row. It is shared across all projects and resources.
            nDateRow = 1


            With gdCurrentReport

                For nCol = 0 To nReport - 1
                    If szMode = "Online" Then
                        szFilePath = szProjectPath + "\remote\" + szReport(nCol) + "\" + szReport(nCol) + "_chart.xml"
                    Else
                        szFilePath = szProjectPath + "\local\" + szReport(nCol) + "\" + szReport(nCol) + "_chart.xml"
                    End If

                    If System.IO.File.Exists(szFilePath) Then

                        ' Each project gets its own view. The Project created on the next line is
                        ' replaced by the view's project once the file is open.
                        ProjectView1 = New ProjectView
                        pjTmpProject = New Project
                        ProjectView1.Open(szFilePath)

                        pjTmpProject = ProjectView1.Project
                        resTask = New Task

                        For nRow = 0 To pjTmpProject.Resources.Count - 1
                            bResults = False

                            ' The resource and project names are written once, on the first row
                            ' for this resource. Further matched tasks for the same resource go to
                            ' later rows with columns 1 and 2 left as they are.
                            .Cell(nDateRow, 1).Text = pjTmpProject.Resources(nRow).Name
                            .Cell(nDateRow, 2).Text = pjTmpProject.Name

                            For Each resTask In pjTmpProject.Resources(nRow).Tasks
                                ' A task matches if it starts in the range, finishes in the range
                                ' or spans the whole range, which together cover every kind of
                                ' overlap. For example, with a range from day 10 to day 20, a task
                                ' from day 5 to day 25 matches by the third test, and one from day
                                ' 1 to day 8 fails all three.
                                If (resTask.Start >= dtStartDate.Value And resTask.Start <= dtEndDate.Value) Or _
                                   (resTask.Finish >= dtStartDate.Value And resTask.Finish <= dtEndDate.Value) Or _
                                   (resTask.Start <= dtStartDate.Value And resTask.Finish >= dtEndDate.Value) Then

                                    .Cell(nDateRow, 3).Text = resTask.Name

                                    ' dblPercentComplete first holds the task length, Duration
                                    ' times DayDuration, and then becomes the percent. For
                                    ' example, 2 days × 8 = 16, and 4 units of CompletedWork give
                                    ' 4 / 16 × 100 = 25. A task of no length, such as a milestone,
                                    ' shows NIL rather than dividing by it.
                                    If resTask.DurationString.Contains("d") Then
                                        dblPercentComplete = resTask.Duration * pjTmpProject.Schedule.WeekdaySchedules.DayDuration
                                    Else
                                        dblPercentComplete = resTask.Work
                                    End If

                                    If dblPercentComplete = 0 Then
                                        .Cell(nDateRow, 4).Text = "NIL"
                                    Else
                                        dblPercentComplete = Math.Round((resTask.CompletedWork / dblPercentComplete) * 100, 2)
                                        .Cell(nDateRow, 4).Text = dblPercentComplete.ToString & "%"
                                    End If
                                    ' The remaining columns copy the task's library-formatted
                                    ' strings and values as they are, from status through notes.
                                    .Cell(nDateRow, 5).Text = resTask.StatusString
                                    .Cell(nDateRow, 6).Text = resTask.PriorityString
                                    .Cell(nDateRow, 7).Text = resTask.Start
                                    .Cell(nDateRow, 8).Text = resTask.Finish
                                    .Cell(nDateRow, 9).Text = resTask.Estimation
                                    .Cell(nDateRow, 10).Text = resTask.DurationString
                                    .Cell(nDateRow, 11).Text = resTask.CompletedWorkString
                                    .Cell(nDateRow, 12).Text = resTask.CostString
                                    .Cell(nDateRow, 13).Text = resTask.RemainingWorkString
                                    .Cell(nDateRow, 14).Text = resTask.WorkString
                                    .Cell(nDateRow, 15).Text = resTask.NotesString

                                    ' Moves to a new row only after a matched task, and records
                                    ' that this resource produced at least one row.
                                    nDateRow = nDateRow + 1
                                    bResults = True

                                    ' Inserts a row before the last one once nDateRow nears the
                                    ' end. For example, with 20 rows, reaching row 18 grows the
                                    ' grid to 21.
                                    If nDateRow >= .Rows - 2 Then
                                        .InsertRow(.Rows - 1, 1)
                                    End If
                                Else
                                    ' A task outside the range marks the current, not yet used row
                                    ' with NIL in column 3. The next matching task or the next
                                    ' resource's row overwrites that mark.
                                    .Cell(nDateRow, 3).Text = "NIL"
                                End If
                            Next

                            ' A resource with no task in the range still gets one row, with NIL as
                            ' its task. This keeps every resource listed.
                            If Not bResults Then
                                .Cell(nDateRow, 3).Text = "NIL"
                                nDateRow = nDateRow + 1
                            End If
                            ' The same growth check runs after each resource, because the NIL row
                            ' above can advance nDateRow without passing the check inside the task
                            ' loop.
                            If nDateRow >= .Rows - 2 Then
                                .InsertRow(.Rows - 1, 1)
                            End If
                        Next
                    End If
                Next

            End With

        Catch ex As Exception
            ' Any exception stops the report at the row reached. Rows already written stay in the
            ' grid.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try

    End Sub
#End Region

#Region "Preview"
    Private Sub tsPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPreview.Click
        ' Opens the grid's own print preview of the current contents.
        gdCurrentReport.PrintPreview()
    End Sub
#End Region

#Region "Date Changed Checking"
    ''' <summary>
    ''' Keeps the start no later than the end by pulling the start back to the end date. After that
    ''' assignment the test is false, so the change event does not keep resetting it.
    ''' </summary>
    Private Sub dtStartDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtStartDate.TextChanged
        If dtStartDate.Value > dtEndDate.Value Then
            dtStartDate.Value = dtEndDate.Value
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start check: an end date set before the start is moved forward to the start.
    ''' </summary>
    Private Sub dtEndDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtEndDate.TextChanged
        If dtEndDate.Value < dtStartDate.Value Then
            dtEndDate.Value = dtStartDate.Value
        End If
    End Sub
#End Region

#Region "Summary Report"

    ''' <summary>
    ''' Fills column 1 with the current project, using a cost summed over all tasks. It then reads
    ''' each BaselineSummary node from &lt;ProjectID&gt;_summary.xml into a value and difference
    ''' column pair.
    ''' </summary>
    Private Sub SummaryReport(ByVal szDataPath As String, ByVal szProjectID As String)
        ' The outer loop sums cost per task and tracks the earliest actual start and latest actual
        ' finish in the task tags. Both dates are kept as strings, and an empty string means none
        ' was found yet.
        Dim nRow, nCol, nLoc As Integer
        Dim responseNode As Xml.XmlNode
        Dim xmlDoc As Xml.XmlDocument
        Dim StartDate, FinishDate As String
        Dim xmlNodelist As XmlNodeList
        Dim szStartDate(), szFinishDate(), szCompleted(), szStatus(), szTasks(), szDuration(), szResources(), szBudget() As String
        Dim szEstimatedDelay(), szActualStartDate(), szActualFinishDate() As String
        Dim xPos As Integer
        Dim pjTmpTask As Task

        Dim nCost As Double
        Dim nDuration As Double
        Dim strFilePath As String
        Dim pjTmpWorkTime As DateSchedule

        Dim nStartDate, nFinishDate As DateTime

        Dim TotalDuration As Long
        Dim StartDate1 As DateTime

        Dim strActualStartDate, strActualFinishDate, strActualCost As String
        Dim dblResCost, dblWorkHr As Double

        Try
            With gdCurrentReport
                xPos = 0
                nCost = 0
                strActualCost = ""
                strActualStartDate = ""
                strActualFinishDate = ""
                StartDate = ""
                FinishDate = ""

                'Total Cost from WorkTime
                For nRow = 0 To pjCurrent.Tasks.Count - 1

                    ' Each task's Tag holds bracketed values that kpmslib.RetrieveXMLString reads
                    ' by key. The code treats an empty result as a value that is not present.
                    strActualCost = kpmslib.RetrieveXMLString("cost", pjCurrent.Tasks(nRow).Tag, "[", "]")
                    strActualStartDate = kpmslib.RetrieveXMLString("actualstart", pjCurrent.Tasks(nRow).Tag, "[", "]")
                    strActualFinishDate = kpmslib.RetrieveXMLString("actualfinish", pjCurrent.Tasks(nRow).Tag, "[", "]")

                    ' The first actual start found sets StartDate, and any earlier one replaces
                    ' it. For example, actual starts on day 5 and then day 3 leave day 3.
                    If (strActualStartDate <> "") Then
                        nStartDate = Convert.ToDateTime(strActualStartDate)

                        If StartDate = "" Then
                            StartDate = nStartDate.ToString
                        End If
                        If (nStartDate < Convert.ToDateTime(StartDate)) Then
                            StartDate = nStartDate.ToString
                        End If
                    End If

                    ' Same logic as for starts, but it keeps the latest actual finish.
                    If (strActualFinishDate <> "") Then
                        nFinishDate = Convert.ToDateTime(strActualFinishDate)
                        If FinishDate = "" Then
                            FinishDate = nFinishDate.ToString
                        End If
                        If nFinishDate > Convert.ToDateTime(FinishDate) Then
                            FinishDate = nFinishDate.ToString
                        End If
                    End If

                    ' A cost stored in the tag is used as is. Otherwise the cost is built from the
                    ' task's work time for each resource assigned to a task of the same name.
                    If strActualCost <> "" Then
                        nCost = nCost + Convert.ToDouble(strActualCost)
                    Else
                        For nCol = 0 To pjCurrent.Resources.Count - 1
                            For Each pjTmpTask In pjCurrent.Resources(nCol).Tasks
                                If pjTmpTask.Name = pjCurrent.Tasks(nRow).Name Then
                                    ' For each work day, the first two intervals are priced at the
                                    ' regular hourly rate and a third at the overtime rate. Each
                                    ' is divided by the task's assignment count. For example, 4 +
                                    ' 4 on one day at rate 10 with two assignments adds 4×10/2 +
                                    ' 4×10/2 = 40. Days with no intervals or more than three add
                                    ' nothing.
                                    For Each pjTmpWorkTime In pjCurrent.Tasks(nRow).WorkTime
                                        Try
                                            If pjTmpWorkTime.Tag <> 0 Then
                                                dblWorkHr = Convert.ToDouble(pjTmpWorkTime.Tag)
                                            Else
                                                dblWorkHr = 0
                                            End If
                                        Catch
                                            dblWorkHr = 0
                                        End Try

                                        Select Case pjTmpWorkTime.TimeIntervalCollection.Count
                                            Case 1
                                                dblResCost += pjTmpWorkTime.TimeIntervalCollection(0).Duration * pjCurrent.Resources(nCol).WorkHourCost / pjTmpTask.Assignments.Count
                                            Case 2
                                                dblResCost += pjTmpWorkTime.TimeIntervalCollection(0).Duration * pjCurrent.Resources(nCol).WorkHourCost / pjTmpTask.Assignments.Count
                                                dblResCost += pjTmpWorkTime.TimeIntervalCollection(1).Duration * pjCurrent.Resources(nCol).WorkHourCost / pjTmpTask.Assignments.Count
                                            Case 3
                                                dblResCost += pjTmpWorkTime.TimeIntervalCollection(0).Duration * pjCurrent.Resources(nCol).WorkHourCost / pjTmpTask.Assignments.Count
                                                dblResCost += pjTmpWorkTime.TimeIntervalCollection(1).Duration * pjCurrent.Resources(nCol).WorkHourCost / pjTmpTask.Assignments.Count
                                                dblResCost += pjTmpWorkTime.TimeIntervalCollection(2).Duration * pjCurrent.Resources(nCol).OvertimeWorkSupplementalHourCost / pjTmpTask.Assignments.Count
                                        End Select
                                    Next
                                    ' Adds this resource's share to the task total, then resets
                                    ' the running figure before the next resource.
                                    nCost += dblResCost
                                    dblResCost = 0
                                End If
                            Next
                        Next

                        dblResCost = 0
                        dblWorkHr = 0

                    End If

                Next

                ' Column 1 holds the current project. The BaselineSummary pairs start at column 2.
                nCol = 1


                'Project Summary
                .Cell(0, nCol).Text = "Current Project"
                .Cell(1, nCol).Text = pjCurrent.StartString
                .Cell(2, nCol).Text = pjCurrent.FinishString
                .Cell(3, nCol).Text = pjCurrent.CompletedWorkString
                .Cell(4, nCol).Text = pjCurrent.StatusString
                .Cell(5, nCol).Text = pjCurrent.Tasks.Count.ToString
                .Cell(6, nCol).Text = pjCurrent.Duration.ToString
                .Cell(7, nCol).Text = pjCurrent.Resources.Count.ToString
                ' The project Tag is shown directly as the budget.
                .Cell(8, nCol).Text = pjCurrent.Tag 'Budget
                .Cell(9, nCol).Text = pjCurrent.EstimatedDelayString
                .Cell(10, nCol).Text = pjCurrent.PercentCompletedString
                ' The cost summed above, which SummaryReport compares with each baseline's cost
                ' further down.
                .Cell(11, nCol).Text = nCost.ToString
                .Cell(12, nCol).Text = StartDate
                .Cell(13, nCol).Text = FinishDate


                xPos = 0

                ' Cuts the path at the last occurrence of the ID, as BudgetReport does. Here
                ' szDataPath is ByVal, so the field szProjectPath is not changed.
                xPos = szDataPath.LastIndexOf(szProjectID)

                If (xPos > 0) And (szProjectID <> "") Then
                    szDataPath = szDataPath.Substring(0, xPos)
                End If

                xmlDoc = XmlHelper.CreateXmlDocument
                strFilePath = szDataPath + szProjectID + "\" + szProjectID + "_summary.xml"
                If System.IO.File.Exists(strFilePath) Then
                    xmlDoc.Load(strFilePath)

                    responseNode = xmlDoc.SelectSingleNode("/ProjectRoot")

                    Dim xmNodeList As XmlNodeList

                    ' Each BaselineSummary node becomes a pair of columns: node n puts its value
                    ' in column 2n+2 and the comparison in column 2n+3. For example, node 0 uses
                    ' columns 2 and 3, and node 1 uses columns 4 and 5.
                    xmNodeList = xmlDoc.SelectNodes("/ProjectRoot/BaselineSummary")

                    If xmNodeList.Count > 0 Then
                        szStartDate = XmlHelper.GetAttributeArray(xmNodeList, "BaseLineDate")
                        For nRow = 0 To xmNodeList.Count - 1
                            ' The header row names each baseline by its date and labels the
                            ' comparison column "Current vs" followed by that date.
                            .Cell(0, nRow * 2 + 2).Text = szStartDate(nRow)
                            .Cell(0, nRow * 2 + 3).Text = "Current vs " & szStartDate(nRow)
                        Next

                        szStartDate = XmlHelper.GetAttributeArray(xmNodeList, "StartDate")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(1, nRow * 2 + 2).Text = szStartDate(nRow)
                            ' Parses the first 10 characters as a date and counts the days from
                            ' the baseline start to the current start. A current start 3 days
                            ' later than the baseline gives 3. Text shorter than 10 characters
                            ' throws, which ends the report through the outer Catch.
                            If szStartDate(nRow) <> "" Then
                                StartDate1 = Convert.ToDateTime(szStartDate(nRow).Substring(0, 10))
                                TotalDuration = DateDiff(DateInterval.Day, StartDate1, pjCurrent.Start)
                                .Cell(1, nRow * 2 + 3).Text = TotalDuration.ToString
                            Else
                                .Cell(1, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szFinishDate = XmlHelper.GetAttributeArray(xmNodeList, "FinishDate")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(2, nRow * 2 + 2).Text = szFinishDate(nRow)
                            ' Same day count as the start row, from the baseline finish to the
                            ' current finish.
                            If szFinishDate(nRow) <> "" Then
                                StartDate1 = Convert.ToDateTime(szFinishDate(nRow).Substring(0, 10))
                                TotalDuration = DateDiff(DateInterval.Day, StartDate1, pjCurrent.Finish)
                                .Cell(2, nRow * 2 + 3).Text = TotalDuration.ToString
                            Else
                                .Cell(2, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szCompleted = XmlHelper.GetAttributeArray(xmNodeList, "Completed")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(3, nRow * 2 + 2).Text = szCompleted(nRow)
                            ' Drops the last character of the stored value and subtracts the
                            ' current figure. So numeric rows show baseline minus current, the
                            ' reverse sign of the date rows. For example, a baseline of 40 against
                            ' a current 25 gives 15.
                            If szCompleted(nRow) <> "" Then
                                nDuration = Convert.ToDouble(szCompleted(nRow).Substring(0, szCompleted(nRow).Length - 1))
                                nDuration = nDuration - pjCurrent.CompletedWork
                                .Cell(3, nRow * 2 + 3).Text = nDuration.ToString
                            Else
                                .Cell(3, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szStatus = XmlHelper.GetAttributeArray(xmNodeList, "Status")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(4, nRow * 2 + 2).Text = szStatus(nRow)
                            ' Status text has no numeric difference, so the comparison column
                            ' shows N/A.
                            .Cell(4, nRow * 2 + 3).Text = "N/A"
                        Next

                        szTasks = XmlHelper.GetAttributeArray(xmNodeList, "Task")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(5, nRow * 2 + 2).Text = szTasks(nRow)
                            If szTasks(nRow) <> "" Then
                                ' Converts through Int16, so counts above 32767 throw. The
                                ' difference is the baseline task count minus the current one.
                                nLoc = Convert.ToInt16(szTasks(nRow))
                                nLoc = nLoc - pjCurrent.Tasks.Count
                                .Cell(5, nRow * 2 + 3).Text = nLoc.ToString
                            Else
                                .Cell(5, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szDuration = XmlHelper.GetAttributeArray(xmNodeList, "Duration")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(6, nRow * 2 + 2).Text = szDuration(nRow)
                            If szDuration(nRow) <> "" Then
                                ' Takes the text up to the last "d" as the number. For example,
                                ' "12.5d" gives 12.5, and against a current duration of 10 it
                                ' shows 2.5. Text without a "d" makes Substring throw.
                                nLoc = szDuration(nRow).LastIndexOf("d")
                                nDuration = Convert.ToDouble(szDuration(nRow).Substring(0, nLoc))
                                nDuration = nDuration - pjCurrent.Duration
                                .Cell(6, nRow * 2 + 3).Text = nDuration.ToString
                            Else
                                .Cell(6, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szResources = XmlHelper.GetAttributeArray(xmNodeList, "Resources")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(7, nRow * 2 + 2).Text = szResources(nRow)
                            If szResources(nRow) <> "" Then
                                ' Resource count difference, baseline minus current, with the same
                                ' Int16 limit as tasks.
                                nLoc = Convert.ToInt16(szResources(nRow))
                                nLoc = nLoc - pjCurrent.Resources.Count
                                .Cell(7, nRow * 2 + 3).Text = nLoc.ToString
                            Else
                                .Cell(7, nRow * 2 + 3).Text = ""
                            End If

                        Next

                        szBudget = XmlHelper.GetAttributeArray(xmNodeList, "Budget")
                        For nRow = 0 To xmNodeList.Count - 1
                            ' The budget row copies the baseline value and writes no comparison.
                            .Cell(8, nRow * 2 + 2).Text = szBudget(nRow)
                        Next

                        szEstimatedDelay = XmlHelper.GetAttributeArray(xmNodeList, "EstimatedDelay")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(9, nRow * 2 + 2).Text = szEstimatedDelay(nRow)
                            ' The last character is dropped before parsing, as in the Completed
                            ' row.
                            If szEstimatedDelay(nRow) <> "" Then
                                nDuration = Convert.ToDouble(szEstimatedDelay(nRow).Substring(0, szEstimatedDelay(nRow).Length - 1))
                                nDuration = nDuration - pjCurrent.EstimatedDelay
                                .Cell(9, nRow * 2 + 3).Text = nDuration.ToString
                            Else
                                .Cell(9, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        ' Reuses the szCompleted array for the Percentage attribute. The last
                        ' character is dropped before subtracting the current percent.
                        szCompleted = XmlHelper.GetAttributeArray(xmNodeList, "Percentage")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(10, nRow * 2 + 2).Text = szCompleted(nRow)
                            If szCompleted(nRow) <> "" Then
                                nDuration = Convert.ToDouble(szCompleted(nRow).Substring(0, szCompleted(nRow).Length - 1))
                                nDuration = nDuration - pjCurrent.PercentCompleted
                                .Cell(10, nRow * 2 + 3).Text = nDuration.ToString
                            Else
                                .Cell(10, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        ' Reuses szBudget for the Cost attribute. The difference is against nCost
                        ' from the loop above. For example, a baseline of 5000 with nCost 4200
                        ' gives 800.
                        szBudget = XmlHelper.GetAttributeArray(xmNodeList, "Cost")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(11, nRow * 2 + 2).Text = szBudget(nRow)
                            If szBudget(nRow) <> "" Then
                                nDuration = Convert.ToDouble(szBudget(nRow))
                                nDuration = nDuration - nCost
                                .Cell(11, nRow * 2 + 3).Text = nDuration.ToString
                            Else
                                .Cell(11, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szActualStartDate = XmlHelper.GetAttributeArray(xmNodeList, "ActualStart")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(12, nRow * 2 + 2).Text = szActualStartDate(nRow)
                            ' Writes a difference only when both the baseline and the current
                            ' project have an actual start. The result is the days from the
                            ' baseline's actual start to the earliest actual start found in the
                            ' task tags.
                            If (szActualStartDate(nRow) <> "") And (StartDate <> "") Then
                                Dim nADate, nTDate As Date
                                nADate = Convert.ToDateTime(szActualStartDate(nRow))
                                nTDate = Convert.ToDateTime(StartDate)
                                TotalDuration = DateDiff(DateInterval.Day, nADate, nTDate)
                                .Cell(12, nRow * 2 + 3).Text = TotalDuration.ToString
                            Else
                                .Cell(12, nRow * 2 + 3).Text = ""
                            End If
                        Next

                        szActualFinishDate = XmlHelper.GetAttributeArray(xmNodeList, "ActualFinish")
                        For nRow = 0 To xmNodeList.Count - 1
                            .Cell(13, nRow * 2 + 2).Text = szActualFinishDate(nRow)
                            ' Same as the actual start row. The current finish string is cut to
                            ' its first 10 characters before parsing.
                            If (szActualFinishDate(nRow) <> "") And (FinishDate <> "") Then
                                Dim nADate, nTDate As Date
                                nADate = Convert.ToDateTime(szActualFinishDate(nRow))
                                nTDate = Convert.ToDateTime(FinishDate.Substring(0, 10))
                                TotalDuration = DateDiff(DateInterval.Day, nADate, nTDate)
                                .Cell(13, nRow * 2 + 3).Text = TotalDuration.ToString
                            Else
                                .Cell(13, nRow * 2 + 3).Text = ""
                            End If
                        Next
                    End If

                End If

            End With


        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

#Region "Top Level Report"
    ''' <summary>
    ''' Lists only tasks that have subtasks, one per row from row 1, with their dates, progress,
    ''' status, duration and assignments.
    ''' </summary>
    Private Sub TopLevelReport()

        Dim nTask, nSubtask As Integer
        Try
            nSubtask = 1

            With gdCurrentReport

                For nTask = 0 To pjCurrent.Tasks.Count - 1
                    If pjCurrent.Tasks(nTask).HasSubTasks Then
                        .Cell(nSubtask, 1).Text = pjCurrent.Tasks(nTask).Name
                        .Cell(nSubtask, 2).Text = pjCurrent.Tasks(nTask).StartString
                        .Cell(nSubtask, 3).Text = pjCurrent.Tasks(nTask).FinishString
                        .Cell(nSubtask, 4).Text = pjCurrent.Tasks(nTask).CompletedWorkString
                        .Cell(nSubtask, 5).Text = pjCurrent.Tasks(nTask).StatusString
                        .Cell(nSubtask, 6).Text = pjCurrent.Tasks(nTask).DurationString
                        .Cell(nSubtask, 7).Text = pjCurrent.Tasks(nTask).AssignmentsString

                        nSubtask = nSubtask + 1
                        ' Keeps at least one row past the next write position. For example,
                        ' reaching row 10 with 10 rows sets the count to 11.
                        If nSubtask >= .Rows Then .Rows = nSubtask + 1
                    End If
                Next

            End With

        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

#Region "Current Activities Report"
    ''' <summary>
    ''' Makes three passes over the leaf tasks (tasks without subtasks), grouping them by
    ''' PercentCompleted into 0, between 0 and 100, and exactly 100. A value outside 0 to 100 fits
    ''' no group. Each group's label goes in column 0 of the group's first row.
    ''' </summary>
    Private Sub CurrentActivities()

        Dim nTask, nSubtask As Integer
        Try
            nSubtask = 1

            With gdCurrentReport

                ' When a group has no tasks, its label sits on the row the next group's label then
                ' overwrites. So an empty group leaves no visible heading.
                .Cell(nSubtask, 0).Text = "Unstarted task"
                For nTask = 0 To pjCurrent.Tasks.Count - 1
                    If pjCurrent.Tasks(nTask).PercentCompleted = 0 And Not pjCurrent.Tasks(nTask).HasSubTasks Then
                        .Cell(nSubtask, 1).Text = pjCurrent.Tasks(nTask).Name
                        .Cell(nSubtask, 2).Text = pjCurrent.Tasks(nTask).StartString
                        .Cell(nSubtask, 3).Text = pjCurrent.Tasks(nTask).FinishString
                        .Cell(nSubtask, 4).Text = pjCurrent.Tasks(nTask).CompletedWorkString
                        .Cell(nSubtask, 5).Text = pjCurrent.Tasks(nTask).CostString
                        .Cell(nSubtask, 6).Text = pjCurrent.Tasks(nTask).DurationString
                        .Cell(nSubtask, 7).Text = pjCurrent.Tasks(nTask).AssignmentsString
                        nSubtask = nSubtask + 1
                        If nSubtask >= .Rows Then .Rows = nSubtask + 1
                    End If
                Next

                .Cell(nSubtask, 0).Text = "Started task"
                For nTask = 0 To pjCurrent.Tasks.Count - 1
                    If pjCurrent.Tasks(nTask).PercentCompleted > 0 And pjCurrent.Tasks(nTask).PercentCompleted < 100 And Not pjCurrent.Tasks(nTask).HasSubTasks Then
                        .Cell(nSubtask, 1).Text = pjCurrent.Tasks(nTask).Name
                        .Cell(nSubtask, 2).Text = pjCurrent.Tasks(nTask).StartString
                        .Cell(nSubtask, 3).Text = pjCurrent.Tasks(nTask).FinishString
                        .Cell(nSubtask, 4).Text = pjCurrent.Tasks(nTask).CompletedWorkString
                        .Cell(nSubtask, 5).Text = pjCurrent.Tasks(nTask).CostString
                        .Cell(nSubtask, 6).Text = pjCurrent.Tasks(nTask).DurationString
                        .Cell(nSubtask, 7).Text = pjCurrent.Tasks(nTask).AssignmentsString
                        nSubtask = nSubtask + 1
                        If nSubtask >= .Rows Then .Rows = nSubtask + 1
                    End If
                Next

                .Cell(nSubtask, 0).Text = "Completed task"
                For nTask = 0 To pjCurrent.Tasks.Count - 1
                    If pjCurrent.Tasks(nTask).PercentCompleted = 100 And Not pjCurrent.Tasks(nTask).HasSubTasks Then
                        .Cell(nSubtask, 1).Text = pjCurrent.Tasks(nTask).Name
                        .Cell(nSubtask, 2).Text = pjCurrent.Tasks(nTask).StartString
                        .Cell(nSubtask, 3).Text = pjCurrent.Tasks(nTask).FinishString
                        .Cell(nSubtask, 4).Text = pjCurrent.Tasks(nTask).CompletedWorkString
                        .Cell(nSubtask, 5).Text = pjCurrent.Tasks(nTask).CostString
                        .Cell(nSubtask, 6).Text = pjCurrent.Tasks(nTask).DurationString
                        .Cell(nSubtask, 7).Text = pjCurrent.Tasks(nTask).AssignmentsString
                        nSubtask = nSubtask + 1
                        If nSubtask >= .Rows Then .Rows = nSubtask + 1
                    End If
                Next

            End With

        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

#Region "Milestones Report"
    ''' <summary>
    ''' Writes a single "Milestone" label in column 0, then one row per milestone task with its name
    ''' and start date, growing the grid as needed.
    ''' </summary>
    Private Sub MileStoneReport()
        Dim nTask, nMilestone As Integer
        Try
            nMilestone = 1
            With gdCurrentReport
                .Cell(nMilestone, 0).Text = "Milestone"
                For nTask = 0 To pjCurrent.Tasks.Count - 1
                    If pjCurrent.Tasks(nTask).Milestone Then
                        .Cell(nMilestone, 1).Text = pjCurrent.Tasks(nTask).Name
                        .Cell(nMilestone, 2).Text = pjCurrent.Tasks(nTask).StartString
                        nMilestone = nMilestone + 1
                        If nMilestone >= .Rows Then .Rows = nMilestone + 1
                    End If
                Next
            End With
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

#Region "Budget of Task Report"
    ''' <summary>
    ''' szDataPath is ByRef, and both callers pass szProjectPath. So the trim below also shortens
    ''' that field, and later runs start from the shortened path.
    ''' </summary>
    Private Sub BudgetReport(ByRef szDataPath As String)
        Dim szBudget(), szStart(), szFinish(), szTask(), szResource() As String
        Dim szCost As String
        Dim xmlDoc As Xml.XmlDocument
        Dim xmNodelist As XmlNodeList
        Dim nCol, xPos As Integer
        Dim strFilePath As String

        Try

            ' Cuts the path at the last occurrence of the project ID so the ID folder can be added
            ' back once. For example, "C:\data\P1\" with ID "P1" becomes "C:\data\", and the file
            ' read is "C:\data\P1\P1_summary.xml". If the ID is not found (-1) or sits at position
            ' 0, the path is kept.
            xPos = szDataPath.LastIndexOf(szProjectID)

            If (xPos > 0) And (szProjectID <> "") Then
                szDataPath = szDataPath.Substring(0, xPos)
            End If

            xmlDoc = XmlHelper.CreateXmlDocument
            nCol = 1
            strFilePath = szDataPath + szProjectID + "\" + szProjectID + "_summary.xml"
            If System.IO.File.Exists(strFilePath) Then
                xmlDoc.Load(strFilePath)

                ' The path selects TaskDetails under every BaselineSummary node. With several
                ' baselines, their task lists follow one another in the grid.
                xmNodelist = xmlDoc.SelectNodes("/ProjectRoot/BaselineSummary/TaskDetails")
                If xmNodelist.Count > 0 Then
                    ReDim szTask(xmNodelist.Count)
                    ReDim szStart(xmNodelist.Count)
                    ReDim szFinish(xmNodelist.Count)
                    ReDim szBudget(xmNodelist.Count)
                    ReDim szResource(xmNodelist.Count)
                    szTask = XmlHelper.GetAttributeArray(xmNodelist, "TaskName")
                    szStart = XmlHelper.GetAttributeArray(xmNodelist, "Start")
                    szFinish = XmlHelper.GetAttributeArray(xmNodelist, "Finish")
                    szBudget = XmlHelper.GetAttributeArray(xmNodelist, "Cost")
                    szResource = XmlHelper.GetAttributeArray(xmNodelist, "Assignments")

                    For nCol = 0 To xmNodelist.Count - 1
                        ' Makes sure row nCol+1 exists before writing. For example, writing task 5
                        ' to row 6 with 6 rows grows the grid to 7.
                        If nCol + 1 >= gdCurrentReport.Rows Then gdCurrentReport.Rows = nCol + 2
                        gdCurrentReport.Cell(nCol + 1, 1).Text = szTask(nCol)
                        gdCurrentReport.Cell(nCol + 1, 2).Text = szStart(nCol)
                        gdCurrentReport.Cell(nCol + 1, 3).Text = szFinish(nCol)

                        szCost = szBudget(nCol)

                        ' A missing Cost value leaves the cell blank. Text containing "[" is read
                        ' as tagged text, its cost key is extracted, and "0" is used when the key
                        ' gives nothing. Any other text is shown as it is.
                        If ((szBudget(nCol)) IsNot Nothing) Then

                            If (Not szBudget(nCol).LastIndexOf("[") = -1) Then
                                szCost = kpmslib.RetrieveXMLString("cost", szBudget(nCol), "[", "]")

                                If Not (szCost = "") Then
                                    gdCurrentReport.Cell(nCol + 1, 4).Text = szCost
                                Else
                                    gdCurrentReport.Cell(nCol + 1, 4).Text = "0"
                                End If
                            Else
                                gdCurrentReport.Cell(nCol + 1, 4).Text = szBudget(nCol)
                            End If
                        Else
                            gdCurrentReport.Cell(nCol + 1, 4).Text = ""
                        End If

                        ' The Assignments attribute is shown as text, just as the summary file
                        ' stores it.
                        gdCurrentReport.Cell(nCol + 1, 5).Text = szResource(nCol)
                    Next
                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

#Region "Get Resource cost from xml file"

    ''' <summary>
    ''' Writes one row per resource with its name in column 1. Below it come one row per assigned
    ''' task, with the hourly and overtime rates and a cost. The cost is marked "Fixed" when the
    ''' task Tag holds one. Otherwise it is marked "Work" and computed from work time once
    ''' LoadWorkTime has added the overtime interval.
    ''' </summary>
    Private Sub AssignmentReport()
        Dim tmpTask As Task
        Dim workDate As DateSchedule
        Dim nRow, nTask, nTotalWorkTime, i As Integer
        Dim dblResCost, dblWorkHr, dblTotalResCost As Double
        Dim strActualCost As String

        Try
            ' nTask is the next grid row to write, starting under the header row.
            nRow = 0
            nTask = 1
            With gdCurrentReport

                For i = 0 To pjCurrent.Resources.Count - 1

                    ' Inserts two rows before the last one once the next write would reach the
                    ' end. For example, layout A leaves 2 rows, so the first resource grows the
                    ' grid to 4.
                    If nTask + 1 >= .Rows Then
                        gdCurrentReport.InsertRow(.Rows - 1, 2)
                    End If
                    .Cell(nTask, 1).Text = pjCurrent.Resources(i).Name
                    nTask = nTask + 1


                    For Each tmpTask In pjCurrent.Resources(i).Tasks

                        If nTask + 1 >= .Rows Then
                            gdCurrentReport.InsertRow(.Rows - 1, 2)
                        End If


                        gdCurrentReport.Cell(nTask, 2).Text = tmpTask.Name
                        ' The resource's raw regular and overtime rates are shown on every task
                        ' row, so each cost can be checked against them.
                        gdCurrentReport.Cell(nTask, 3).Text = pjCurrent.Resources(i).WorkHourCost
                        gdCurrentReport.Cell(nTask, 4).Text = pjCurrent.Resources(i).OvertimeWorkSupplementalHourCost

                        strActualCost = kpmslib.RetrieveXMLString("cost", tmpTask.Tag, "[", "]")

                        If Not strActualCost = "" Then
                            gdCurrentReport.Cell(nTask, 5).Text = strActualCost
                            gdCurrentReport.Cell(nTask, 6).Text = "Fixed"
                            dblTotalResCost = dblTotalResCost + Convert.ToDouble(strActualCost)
                        Else
                            nTotalWorkTime = 1
                            ' Must run before pricing, because the third interval it adds carries
                            ' the overtime priced below. On a repeat run, the day already has
                            ' three intervals, so only the overtime duration is reset and no
                            ' interval is added again.
                            LoadWorkTime(pjCurrent, tmpTask)

                            For Each workDate In tmpTask.WorkTime
                                Try
                                    If workDate.Tag <> 0 Then
                                        dblWorkHr = Convert.ToDouble(workDate.Tag)
                                    Else
                                        dblWorkHr = 0
                                    End If
                                Catch
                                    dblWorkHr = 0
                                End Try

                                ' Same pricing as in SummaryReport: the first two intervals at the
                                ' regular rate, the third at the overtime rate, each split across
                                ' the task's assignments.
                                Select Case workDate.TimeIntervalCollection.Count
                                    Case 1
                                        dblResCost = dblResCost + (workDate.TimeIntervalCollection(0).Duration * pjCurrent.Resources(i).WorkHourCost / tmpTask.Assignments.Count)
                                    Case 2
                                        dblResCost = dblResCost + (workDate.TimeIntervalCollection(0).Duration * pjCurrent.Resources(i).WorkHourCost / tmpTask.Assignments.Count)
                                        dblResCost = dblResCost + (workDate.TimeIntervalCollection(1).Duration * pjCurrent.Resources(i).WorkHourCost / tmpTask.Assignments.Count)
                                    Case 3
                                        dblResCost = dblResCost + (workDate.TimeIntervalCollection(0).Duration * pjCurrent.Resources(i).WorkHourCost / tmpTask.Assignments.Count)
                                        dblResCost = dblResCost + (workDate.TimeIntervalCollection(1).Duration * pjCurrent.Resources(i).WorkHourCost / tmpTask.Assignments.Count)
                                        dblResCost = dblResCost + (workDate.TimeIntervalCollection(2).Duration * pjCurrent.Resources(i).OvertimeWorkSupplementalHourCost / tmpTask.Assignments.Count)
                                End Select
                                nTotalWorkTime = nTotalWorkTime + 1
                            Next

                            gdCurrentReport.Cell(nTask, 5).Text = dblResCost.ToString
                            gdCurrentReport.Cell(nTask, 6).Text = "Work"
                            dblTotalResCost = dblTotalResCost + dblResCost

                        End If

                        nTask = nTask + 1

                        ' Reset for each task so that every row shows only its own cost.
                        dblResCost = 0
                        dblWorkHr = 0

                    Next
                Next

            End With

        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

#Region "Load Work Time"
    ''' <summary>
    ''' Applies overtime stored in the project Notes XML to one task's work days. It finds the first
    ''' WorkTime record whose WbsCode equals the task's WBS code and updates each day of the task
    ''' whose date text matches that record. The method then exits, so only that first record is
    ''' applied to the task.
    ''' </summary>
    Private Sub LoadWorkTime(ByRef tmpProject As Project, ByRef tmpTask As Task)
        Dim xmlDoc, doc As XmlDocument
        Dim nodes As XmlNodeList
        Dim szOverTime, szWorkDate, szWbsCode, szName As String()

        Dim workDate As DateSchedule
        Dim nCol As Integer
        Dim dOverTime As Object


        Try
            doc = XmlHelper.CreateXmlDocument
            xmlDoc = XmlHelper.CreateXmlDocument

            ' A project with no notes has no overtime records, so the task's work time is left as
            ' it was.
            If tmpProject.Notes Is Nothing OrElse tmpProject.Notes = "" Then
                Exit Sub
            End If
            ' Malformed notes make LoadXml throw. The Catch below reports it and leaves the work
            ' time as it was.
            doc.LoadXml(tmpProject.Notes)
            nodes = doc.SelectNodes("/OtherCost/WorkTime")
            If nodes.Count > 0 Then
                szName = XmlHelper.GetAttributeArray(nodes, "TaskName")
                szWbsCode = XmlHelper.GetAttributeArray(nodes, "WbsCode")
                szWorkDate = XmlHelper.GetAttributeArray(nodes, "WorkDate")
                szOverTime = XmlHelper.GetAttributeArray(nodes, "OverTime")

                For nCol = 0 To nodes.Count - 1
                    If szWbsCode(nCol) = tmpTask.WbsCode Then
                        For Each workDate In tmpTask.WorkTime
                            ' Compares date text, so the stored WorkDate must match Date.ToString
                            ' under the current culture exactly.
                            If szWorkDate(nCol) = workDate.Date.ToString Then

                                dOverTime = Convert.ToDouble(szOverTime(nCol))
                                ' Pads each day so that the overtime always ends up as the third
                                ' interval, which is where the pricing code reads it. One interval
                                ' gets a zero-duration filler built with 13, then the overtime
                                ' built with 18. Two intervals get only the overtime, and three
                                ' intervals have their third duration replaced. Days with other
                                ' counts are left as they are.
                                Select Case workDate.TimeIntervalCollection.Count
                                    Case 1
                                        workDate.TimeIntervalCollection.Add(New TimeInterval(13, 0))
                                        workDate.TimeIntervalCollection.Add(New TimeInterval(18, dOverTime))
                                    Case 2
                                        workDate.TimeIntervalCollection.Add(New TimeInterval(18, dOverTime))
                                    Case 3
                                        workDate.TimeIntervalCollection((2)).Duration = dOverTime
                                End Select
                            End If
                        Next
                        ' Stops after the first record that matches the task's WBS code, even if
                        ' later records share that code.
                        Exit Sub
                    End If

                Next

            End If


        Catch ex As Exception
            ' Errors such as a non-numeric OverTime value end the update at that point and go to
            ' SendPCInfo.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
#End Region

End Class
