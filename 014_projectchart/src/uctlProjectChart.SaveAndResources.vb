' Handles the chart control's scale menu, tab and grid events, and saves or fetches the project's
' issue and chart files. SaveData writes the issue grid and Project1's project to two files built
' from szDocPath, szProjectID and the two extensions. Offline, it also rewrites an existing
' summary XML. Online, it zips both files, locks the issue record, uploads, begins a chunked
' upload and enables Timer1. DownloadFile asks the server to stage the issue file through
' CopyFileToFolder, fetches it from the Uploads folder and then calls CopyFileToFolder again.
' Clicking a task row in gdResourceSheet fills gdTaskDetails with that task's daily hours;
' gdResourceSheet_Load styles both grids before the first gdResourceReload.
Imports System.Xml
Imports System.Globalization
Imports System.Threading
Imports System.Resources
Imports System.IO

Imports DlhSoft.ProjectManagement.Framework
Imports DlhSoft.ProjectManagement.Framework.Offline
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports FlexCell

Imports jaltavan.Compress

Imports System.Text
Imports System.Net
Imports jaltavan.UploadFile
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D

Partial Public Class uctlProjectChart
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Each scale item only sets Project1.ScaleType; nothing else on the control changes.
    ''' </summary>
    Private Sub mnuWeek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWeek.Click
        Project1.ScaleType = ScaleType.Week
    End Sub

    Private Sub mnuMonth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMonth.Click
        Project1.ScaleType = ScaleType.Month
    End Sub

    Private Sub mnuQuarter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuarter.Click
        Project1.ScaleType = ScaleType.Quarter
    End Sub

    Private Sub mnuYear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuYear.Click
        Project1.ScaleType = ScaleType.Year
    End Sub

    ''' <summary>
    ''' Every path reports failures through MessageBox or SendPCInfo rather than by throwing, and no
    ''' value is assigned to the function result.
    ''' </summary>
    Public Function SaveData() As Object
        Try
            Dim bIssue As Boolean
            Dim szError As String
            Dim szIssuePath As String
            Dim szChartPath As String
            Dim szZipFile As String
            Dim szFiles(1) As String
            ' Trim removes only surrounding blanks from szDocPath, so a directory of "C:\Docs "
            ' and ID "P1" gives "C:\Docs\P1" followed by szExtension.
            szIssuePath = szDocPath.Trim + "\" + szProjectID + szExtension
            szChartPath = szDocPath.Trim + "\" + szProjectID + szExtension2
            ' The zip name has no directory part, so the archive is created relative to the
            ' process's current directory and not under szDocPath.
            szZipFile = szProjectID + "_chart.zip"
            szFiles(0) = szIssuePath
            szFiles(1) = szChartPath

            If szCurrentMode = "Offline" Then
                ' The issue grid is exported to szIssuePath and the project to szChartPath. Online
                ' mode uses the same pairing, and szFiles is built from these paths, so the zip
                ' contents depend on it.
                bIssue = Me.gridIssue.ExportToXML(szIssuePath)
                ' A failed export only warns, and the chart is still saved; bIssue is then
                ' overwritten by the Save result, so the closing UnableSaveIssue check reflects
                ' the chart save alone.
                If bIssue = False Then
                    MessageBox.Show(res.GetString("IssueFileNotExist", culture1))
                End If

                ' WriteFixedCost runs before Save, so whatever it writes into the project is part
                ' of the saved chart file.
                WriteFixedCost(Project1.Project)
                bIssue = Project1.Save(szChartPath)
                If bIssue = False Then
                    MessageBox.Show(res.GetString("ChartFileNotExist", culture1))
                End If

                Dim szSummaryFile As String
                szSummaryFile = szDocPath.Trim + "\" + szProjectID + "_summary.xml"
                ' The summary file is updated only when it already exists; this path never creates
                ' one.
                If System.IO.File.Exists(szSummaryFile) = True Then
                    Dim xmldoc As XmlDocument
                    Dim xmlnode As XmlNode
                    Dim xmlnodelist As XmlNodeList
                    Dim i As Integer
                    xmldoc = XmlHelper.CreateXmlDocument
                    xmldoc.Load(szSummaryFile)
                    ' Only the first ScheduleTable found is removed, and the rebuilt one is
                    ' appended as the last child of the root.
                    xmlnodelist = xmldoc.SelectNodes("/ProjectRoot/ScheduleTable")
                    If xmlnodelist.Count > 0 Then
                        xmldoc.DocumentElement.RemoveChild(xmlnodelist.Item(0))
                    End If
                    xmlnode = xmldoc.CreateElement("ScheduleTable")
                    XmlHelper.CreateAttribute(xmlnode, "PercentageCompleted", Project1.Project.PercentCompletedString)
                    XmlHelper.CreateAttribute(xmlnode, "EstimatedDelay", Project1.Project.EstimatedDelayString)
                    XmlHelper.CreateAttribute(xmlnode, "Status", Project1.Project.StatusString)
                    XmlHelper.CreateAttribute(xmlnode, "ActualStartDate", Project1.Project.StartString)
                    XmlHelper.CreateAttribute(xmlnode, "FinishDate", Project1.Project.FinishString)
                    XmlHelper.CreateAttribute(xmlnode, "RemainingWork", Project1.Project.RemainingWorkString)
                    xmldoc.DocumentElement.AppendChild(xmlnode)

                    ' The MileStoneTable nodes found are removed and then rebuilt from the current
                    ' tasks. A project with no milestones therefore leaves no MileStoneTable nodes
                    ' in the file.
                    xmlnodelist = xmldoc.SelectNodes("/ProjectRoot/MileStoneTable")
                    If xmlnodelist.Count > 0 Then
                        For i = 0 To xmlnodelist.Count - 1
                            xmldoc.DocumentElement.RemoveChild(xmlnodelist.Item(i))
                        Next
                    End If

                    ' Each task whose Milestone is True becomes one node, in task order, carrying
                    ' its name, dates, status and notes as strings.
                    For i = 0 To Project1.Project.Tasks.Count - 1
                        If Project1.Project.Tasks.Item(i).Milestone = True Then
                            xmlnode = xmldoc.CreateElement("MileStoneTable")
                            XmlHelper.CreateAttribute(xmlnode, "TaskName", Project1.Project.Tasks.Item(i).Name)
                            XmlHelper.CreateAttribute(xmlnode, "TaskStartDate", Project1.Project.Tasks.Item(i).StartString)
                            XmlHelper.CreateAttribute(xmlnode, "TaskEndDate", Project1.Project.Tasks.Item(i).FinishString)
                            XmlHelper.CreateAttribute(xmlnode, "TaskStatus", Project1.Project.Tasks.Item(i).StatusString)
                            XmlHelper.CreateAttribute(xmlnode, "TaskNotes", Project1.Project.Tasks.Item(i).NotesString)
                            xmldoc.DocumentElement.AppendChild(xmlnode)
                        End If
                    Next
                    xmldoc.Save(szSummaryFile)
                End If
            Else
                ' An existing local issue file selects the full save: both files are written,
                ' zipped and uploaded. Otherwise only the issue export is uploaded, and only with
                ' the matching access right.
                If System.IO.File.Exists(szIssuePath) = True Then
                    ' The results of the export and the save are overwritten before they are
                    ' checked, so neither one stops the upload.
                    bIssue = gridIssue.ExportToXML(szIssuePath)
                    WriteFixedCost(Project1.Project)
                    bIssue = Project1.Save(szChartPath)
                    Try
                        Dim CompressionHelper As CompressionHelper
                        Dim zipFileArray() As Byte
                        Dim fs As System.IO.FileStream
                        Try
                            CompressionHelper = New jaltavan.Compress.CompressionHelper
                            ' szFiles holds the issue path first and the chart path second, so the
                            ' archive contains both freshly written files.
                            zipFileArray = CompressionHelper.CompressFiles(szFiles)
                            fs = New IO.FileStream(szZipFile, FileMode.Create)
                            fs.Write(zipFileArray, 0, zipFileArray.Length)
                            fs.Close()
                        Catch ex As Exception
                            SendPCInfo(bConnected, ex.ToString)
                        End Try
                        ' Passing "1" requests the lock. Only a failure that reports "Lock" stops
                        ' the save; any other failure continues to the upload.
                        bIssue = LockRecord("issue", "1", szHttpPath, szProjectID, szError)
                        If Not bIssue And szError = "Lock" Then
                            MessageBox.Show(res.GetString("IssueRecordLock", culture1))
                            ' Leaving here skips the closing UnableSaveIssue message and starts no
                            ' upload.
                            Exit Function
                        End If

                        ' bIssue now holds this upload's result, and the closing message depends
                        ' on it; the later chunked upload does not change it.
                        bIssue = UploadDataFile(szHttpPath, szProjectID, szIssuePath, szError)

                        ws = New BufferedUpload
                        ' The service URL is made by plain concatenation, so szHttpPath must
                        ' already end with "/".
                        ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                        ws.ChunkSize = 64000
                        ' The cursor and Timer1 are set after the chunked upload has begun. When
                        ' the start call throws, neither is changed; the lock is released and the
                        ' save is reported as failed.
                        ws.BeginUploadChunks(szZipFile)
                        Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                        bIssue = False
                        ' Passing "0" releases the lock taken above. This happens only when an
                        ' exception escapes the steps after compression.
                        LockRecord("issue", "0", szHttpPath, szProjectID, szError)
                    End Try
                Else
                    Try
                        ' Without the right at index 3, the user is told and the function exits
                        ' before the closing UnableSaveIssue check.
                        If szAccessRights(3) = "1" Then
                            ' Only the issue export is sent on this path; the chart is neither
                            ' saved nor zipped.
                            bIssue = gridIssue.ExportToXML(szIssuePath)
                            bIssue = UploadDataFile(szHttpPath, szProjectID, szIssuePath, szError)
                            ws = New BufferedUpload
                            ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szIssuePath)
                            Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveChart", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        ' This catch leaves bIssue at its last assigned value, so the closing
                        ' message depends on how far the steps got.
                        SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' This single check covers both modes, except for the paths that already left through
            ' Exit Function.
            If bIssue = False Then
                MessageBox.Show(res.GetString("UnableSaveIssue", culture1))
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
            Dim szErr As String
            Try
                ' Even the fallback message lookup is guarded, because a failing resource lookup
                ' here would otherwise escape the function.
                szErr = res.GetString("UnableSaveIssue", culture1)
                MessageBox.Show(szErr)
            Catch ex1 As Exception
                SendPCInfo(bConnected, ex1.ToString)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Errors are reported only when blDisplay is True. A silent call swallows every failure.
    ''' Returns False, with nothing downloaded, when the server cannot stage the file.
    ''' </summary>
    Public Function DownloadFile(ByVal szFile As String, Optional ByVal blDisplay As Boolean = True) As Boolean
        Dim webClient As New WebClient()
        Dim szSourceFile As String
        Dim szStagedName As String
        Try
            ' When the call returns False, szStagedName holds the text to show, and nothing is
            ' downloaded.
            If CopyFileToFolder(szHttpPath, 4, szProjectID + szExtension, szStagedName) = False Then
                If blDisplay = True Then
                    MessageBox.Show(szStagedName)
                End If
                Return False
            End If
            ' The staged name from the server is appended to the Uploads folder URL, which again
            ' requires szHttpPath to end with "/".
            szSourceFile = szHttpPath + "Uploads/" + szStagedName
            ' WebClient writes the downloaded content to szFile at the local path given by the
            ' caller.
            webClient.DownloadFile(szSourceFile, szFile)
            ' This second call runs only after the download returns without throwing, and its
            ' result is ignored.
            CopyFileToFolder(szHttpPath, 5, szStagedName, szStagedName)
        Catch ex As Exception
            If blDisplay = True Then
                SendPCInfo(bConnected, ex.ToString)
            End If
        End Try
        Return True
    End Function

    Private Sub UpdateTaskToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateTaskToolStripMenuItem.Click
        Try
            Dim szUpdateTaskName As String
            ' Reading SelectedTask.Name throws when no task is selected; the catch turns that, and
            ' any other failure in this handler, into the SelectTask message.
            szUpdateTaskName = Project1.SelectedTask.Name.ToString
            Dim dlgTaskView As New TaskView
            dlgTaskView.TmpTask = Project1.SelectedTask
            dlgTaskView.TmpResource = Project1.Project.Resources
            dlgTaskView.bConnected = bConnected
            ' TaskView receives the selected task, the project's resources and bConnected; its
            ' TmpTask is written back only when the dialog sets bDone.
            dlgTaskView.ShowDialog()
            If dlgTaskView.bDone = True Then
                Project1.SelectedTask = dlgTaskView.TmpTask
            End If
        Catch ex As Exception
            MessageBox.Show(res.GetString("SelectTask", culture1))
        End Try
    End Sub

    Private Sub TaskInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskInformationToolStripMenuItem.Click
        Try
            Dim dlgUpdateProject As New UpdateProject
            dlgUpdateProject.ShowDialog()
            ' If the dialog ends without dUpdate set, nothing is changed.
            If dlgUpdateProject.dUpdate = False Then Exit Sub
            Dim bIsProject As Boolean
            Dim dPercentage As Double
            Dim dtCompletionDate As Date
            Dim bEntireProject As Boolean
            bIsProject = dlgUpdateProject.dIsProject
            dPercentage = dlgUpdateProject.dPercentage
            dtCompletionDate = dlgUpdateProject.dtCompletionDate
            bEntireProject = dlgUpdateProject.dEntireProject
            If bIsProject = True Then
                Dim j As Integer
                For j = 0 To Project1.Project.Tasks.Count - 1
                    ' Tasks with assignments that are not milestones and whose status is not
                    ' Success have their remaining work split off; the returned part's start is
                    ' moved to the chosen completion date.
                    If Project1.Project.Tasks.Item(j).Assignments.Count > 0 And Project1.Project.Tasks.Item(j).Milestone = False And Project1.Project.Tasks.Item(j).Status <> StatusType.Success Then
                        Project1.Project.Tasks.Item(j).SplitRemainingWork().Start = dtCompletionDate
                    End If
                Next
            Else
                Dim j, k As Integer
                ' The Status filter applies only to the split branch above. This branch updates
                ' every assigned non-milestone task, including finished ones, with both the
                ' percentage and the finish date.
                If bEntireProject = True Then
                    For j = 0 To Project1.Project.Tasks.Count - 1
                        If Project1.Project.Tasks.Item(j).Assignments.Count > 0 And Project1.Project.Tasks.Item(j).Milestone = False Then
                            Project1.Project.Tasks.Item(j).PercentCompleted = dPercentage
                            Project1.Project.Tasks.Item(j).Finish = dtCompletionDate
                        End If
                    Next
                Else
                    k = 0
                    Try
                        ' For a single selected task only PercentCompleted is set, and
                        ' dtCompletionDate is not used. A missing selection throws and is logged.
                        If Project1.SelectedTask.Assignments.Count > 0 And Project1.SelectedTask.Milestone = False Then
                            Project1.SelectedTask.PercentCompleted = dPercentage
                        End If
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub JaltavanTabControl1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles JaltavanTabControl1.Selected
        ' The preview button stays visible on every tab; tab 0 alone shows the chart-editing
        ' buttons.
        tsPreview.Visible = True
        Dim intIndex As Integer
        intIndex = JaltavanTabControl1.SelectedIndex
        If intIndex <> 0 Then
            tsDownload.Visible = False
            tsChangeColor.Visible = False
            tsCalendar.Visible = False
            tsResource.Visible = False
            ToolStripDropDownButton1.Visible = False
            tsRetrieve.Visible = False
            tsConfig.Visible = False
            tsGenerate.Visible = False
            tsSettings.Visible = False
            ' Tab 3 gets Project1's current project and regenerates the PERT view each time it is
            ' selected, so edits made on the chart appear there.
            If intIndex = 3 Then
                Pert1.Project1 = Project1.Project
                Pert1.GenPERT2()
            End If

        Else
            tsChangeColor.Visible = True
            tsDownload.Visible = True
            tsCalendar.Visible = True
            tsResource.Visible = True
            ToolStripDropDownButton1.Visible = True
            tsRetrieve.Visible = True
            tsConfig.Visible = True
            tsGenerate.Visible = True
            tsSettings.Visible = True
            ' Returning to tab 0 clears the PERT view, so it is rebuilt on the next visit to tab
            ' 3.
            Pert1.Clearall()
        End If
        If intIndex = 1 Then
            ' Selecting tab 1 reloads the resource sheet so it matches the current project.
            gdResourceReload()
        End If
    End Sub

    Private Sub gdResourceSheet_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles gdResourceSheet.Click
        Try
            Dim i, j As Integer
            j = 1
            ' bStartEdit is False while gdTaskDetails is rebuilt and is set True only after a
            ' task's hours are filled in.
            bStartEdit = False
            gdTaskDetails.Range(0, 0, gdTaskDetails.Rows - 1, gdTaskDetails.Cols - 1).ClearText()
            i = gdResourceSheet.Selection.LastRow

            ' A row with text in column 1 is a resource row. Leaving here keeps the cleared detail
            ' grid at its old size, and bStartEdit stays False.
            If gdResourceSheet.Cell(i, 1).Text <> "" Then Exit Sub
            Dim szResourceName As String
            szResourceName = ""
            ' Only a task row with a name in column 2 and "Work" in column 6 is expanded; any
            ' other row collapses the detail grid to 1x1.
            If gdResourceSheet.Cell(i, 2).Text <> "" And gdResourceSheet.Cell(i, 6).Text = "Work" Then
                ' The owning resource is the nearest row above with text in column 1. If none is
                ' found, the name stays empty and no resource matches below.
                For j = i - 1 To 0 Step -1
                    If gdResourceSheet.Cell(j, 1).Text <> "" Then
                        szResourceName = gdResourceSheet.Cell(j, 1).Text
                        Exit For
                    End If
                Next

                With gdTaskDetails
                    .Cols = 4
                    .Rows = 4
                    ' Columns 0 to 2 hold the resource, task and hour-type labels and stay fixed;
                    ' one column per work date starts at column 3.
                    .FixedCols = 3

                    .Column(0).Width = 100
                    .Column(1).Width = 200
                    .Column(2).Width = 150

                    .Cell(0, 0).Text = "Resource"
                    .Cell(1, 0).Text = szResourceName

                    .Cell(0, 1).Text = "Task"
                    .Cell(1, 1).Text = gdResourceSheet.Cell(i, 2).Text

                    .Cell(1, 2).Text = "Normal hours - Morning"
                    .Cell(2, 2).Text = "Normal hours - Afternoon"
                    .Cell(3, 2).Text = "Overtime hours"
                End With

                Dim dateno As Integer
                dateno = 0
                For i = 0 To Project1.Project.Resources.Count - 1
                    If szResourceName = Project1.Project.Resources.Item(i).Name Then
                        For Each tmptask In Project1.Project.Resources.Item(i).Tasks
                            If tmptask.Name = gdTaskDetails.Cell(1, 1).Text Then
                                ' After the task is found, row 1 of column 0 is overwritten with
                                ' its assignments string, replacing the resource name written
                                ' above.
                                gdTaskDetails.Cell(1, 0).Text = tmptask.AssignmentsString
                                Dim datewithevents As DateSchedule

                                For Each datewithevents In tmptask.WorkTime
                                    ' Two columns are added in front of the last column whenever
                                    ' the next date would need it. Starting from 4 columns, three
                                    ' dates grow the grid to 8 columns, and the trim below cuts it
                                    ' back to 6.
                                    If dateno + 4 >= gdTaskDetails.Cols Then
                                        gdTaskDetails.InsertCol(gdTaskDetails.Cols - 1, 2)
                                    End If
                                    gdTaskDetails.Cell(0, 3 + dateno).Text = Format(datewithevents.Date, "dd-MM-yy")
                                    ' Interval 0 holds morning hours, interval 1 afternoon hours
                                    ' (0 when absent), and interval 2 overtime only when exactly
                                    ' three intervals exist. An empty interval collection throws
                                    ' here, and the catch logs it.
                                    gdTaskDetails.Cell(1, 3 + dateno).Text = datewithevents.TimeIntervalCollection.Item(0).Duration
                                    If datewithevents.TimeIntervalCollection.Count >= 2 Then
                                        gdTaskDetails.Cell(2, 3 + dateno).Text = datewithevents.TimeIntervalCollection.Item(1).Duration
                                    Else
                                        gdTaskDetails.Cell(2, 3 + dateno).Text = 0
                                    End If
                                    gdTaskDetails.Cell(3, 3 + dateno).Text = 0
                                    If datewithevents.TimeIntervalCollection.Count = 3 Then
                                        gdTaskDetails.Cell(3, 3 + dateno).Text = datewithevents.TimeIntervalCollection.Item(2).Duration
                                    End If
                                    gdTaskDetails.Cell(1, 3 + dateno).Mask = MaskEnum.decimal
                                    gdTaskDetails.Cell(2, 3 + dateno).Mask = MaskEnum.decimal
                                    gdTaskDetails.Cell(3, 3 + dateno).Mask = MaskEnum.decimal
                                    gdTaskDetails.Column(3 + dateno).DecimalLength = 2
                                    dateno = dateno + 1
                                Next
                                ' Only the first task with a matching name is shown for the
                                ' resource.
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' Trimming to dateno + 3 removes the unused inserted columns; with no work dates,
                ' only the three label columns remain.
                gdTaskDetails.Cols = dateno + 3
                bStartEdit = True
            Else
                gdTaskDetails.Cols = 1
                gdTaskDetails.Rows = 1
                gdTaskDetails.FixedCols = 1
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub gdResourceSheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gdResourceSheet.Load
        With gdResourceSheet
            ' The grid starts with 7 columns, and the click handler reads columns 1, 2 and 6 of
            ' each row.
            .Cols = 7
            .Rows = 2
            .Column(1).Width = 100
            .Column(2).Width = 150
            .Column(3).Width = 120
            .Column(4).Width = 120
            .Column(5).Width = 120
            .Column(6).Width = 120

            .DisplayFocusRect = 0
            .AllowUserSort = 0
            .ExtendLastCol = 0
            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.UserCustom

            .DefaultFont = New System.Drawing.Font("Tahoma", 8)
            .BorderStyle = FlexCell.BorderStyleEnum.single
            .DrawMode = FlexCell.DrawModeEnum.UseControlRenderer
            .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
            .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
            .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
            .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
            .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
            .CellBorderColorFixed = Color.Black
            .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
            ' Two fixed columns keep the row header and the resource column in view while
            ' scrolling.
            .FixedCols = 2

            ' With the 2x7 size set above this condition holds, so row 1 from column 1 onward is
            ' cleared before gdResourceReload fills the grid.
            If .Rows > 1 And .Cols > 1 Then
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
            End If
        End With
        ' gdTaskDetails receives the same styling values as the resource sheet and starts as a
        ' single cell until a task row is clicked.
        With gdTaskDetails
            .Cols = 1
            .Rows = 1

            .DisplayFocusRect = 0
            .AllowUserSort = 0
            .ExtendLastCol = 0
            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.UserCustom

            .DefaultFont = New System.Drawing.Font("Tahoma", 8)
            .BorderStyle = FlexCell.BorderStyleEnum.single
            .DrawMode = FlexCell.DrawModeEnum.UseControlRenderer
            .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
            .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
            .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
            .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
            .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
            .CellBorderColorFixed = Color.Black
            .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
            .FixedCols = 1
        End With

        gdResourceReload()
    End Sub
End Class
