' Builds a project's Gantt chart and keeps its issue grid up to date inside the user control.
' initialize reads a summary file for the start date and optional PERT durations. It then reads a
' task graph file, sorts its tasks by task number, and fills a new Project with tasks, durations,
' fixed costs, resource assignments, outline levels and dependencies; GenerateGanttChart sets
' display options first and then calls it. init lays out the issue grid and reloads the saved
' issue and chart files, downloading the issue file first unless the mode is Offline. The
' toolstrip handler picks print, open, download, generate and styling actions by item position,
' and Timer1 polls ws until its State ends, then unpacks and copies the project's files.
Imports System.Globalization
Imports System.Resources
Imports System.IO
Imports jaltavan.UploadFile
Imports FlexCell
Imports DlhSoft.ProjectManagement.Framework
Imports System.Xml
Imports System.Text

Partial Public Class uctlProjectChart
    Inherits UserControl

    ''' <summary>
    ''' Turns on task dragging and item change events, picks which toolstrip buttons show, then
    ''' builds the chart with initialize; failures go to SendPCInfo instead of being shown.
    ''' </summary>
    Private Sub GenerateGanttChart()
        Try
            Project1.AllowGanttChartTaskDrag = True
            Project1.AllowEditForm = False
            Project1.ToolStripVisible = True
            Project1.UseDataGridViewColumnHeaderContextMenu = True
            Project1.UseDataGridViewRowHeaderContextMenu = True
            Project1.SplitRemainingWorkToolStripButtonVisible = True
            Project1.EditPanelToolStripButtonsVisible = False
            Project1.LevelResourcesToolStripButtonVisible = True
            Project1.FindToolStripButtonVisible = True
            Project1.PrintToolStripButtonVisible = False
            Project1.Project.Tasks.RaiseItemChangeEvents = True
            initialize()
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing until ws reports Success or Failure. The timer is stopped first so the
    ''' finishing work runs only once, and unpacking and copying run for both outcomes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim bExtract As Boolean
        Dim szHttpFile1, szHttpFile2 As String
        Dim szzipfile As String
        Dim bLock As Boolean
        Dim e1 As String
        Dim e2 As String
        If ws.State = UploadState.Success Or ws.State = UploadState.Failure Then    'hide the uploading message when done
            Timer1.Enabled = False
            ' The copied names are the project ID with szExtension and szExtension2, the same
            ' suffixes init uses for the issue file and the chart file; the archive is looked for
            ' as <ID>_chart.zip.
            szHttpFile1 = szProjectID & szExtension
            szHttpFile2 = szProjectID & szExtension2
            szzipfile = szProjectID & "_chart.zip"
            Try
                bExtract = kpmslib.UnCompressFile(szHttpPath, szzipfile, e1)
                If bExtract Then
                    ' Copies run only when unpacking reports success. A failed copy shows the
                    ' error text the call wrote into e1, and the second copy is still tried after
                    ' the first fails.
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szHttpFile1, e1) Then
                        MessageBox.Show(e1)
                    End If
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szHttpFile2, e1) Then
                        MessageBox.Show(e1)
                    End If
                End If
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try
            Cursor.Current = Cursors.Default
            ' The Success or Failure message appears only when LockRecord returns True, so a
            ' failed lock ends the tick with no message.
            bLock = kpmslib.LockRecord("issue", "0", szHttpPath, szProjectID, e2)
            If bLock Then
                MessageBox.Show(IIf(ws.State = UploadState.Success, "Success", "Failure"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles gridIssue.CellChange: column 1 holds the level, and column 2 is indented by it only
    ''' when it is a text column (the Issue Type list keeps its items' values).
    ''' </summary>
    Private Sub gridIssue_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles gridIssue.CellChange

        Dim i As Integer
        ' Space starts as Nothing, and VB concatenation treats Nothing as empty, so a level with
        ' no dot adds no prefix.
        Dim Space As String
        Dim szWBSLavel As String
        Dim sTaskDesc As String

        If e.Row >= 1 And (e.Col = 1 Or e.Col = 2) Then

            szWBSLavel = gridIssue.Cell(e.Row, 1).Text

            ' Two spaces are added for each character that is not a dot and has a dot somewhere
            ' after it. Example: 1.2.3 gives four spaces, and 1.10.2 gives six, because both
            ' digits of 10 count.
            For i = 0 To szWBSLavel.Length - 1
                If szWBSLavel.Substring(i).IndexOf(".") > 0 Then
                    Space = Space + " " + " "
                End If
            Next
            sTaskDesc = gridIssue.Cell(e.Row, 2).Text
            ' The description is trimmed before the prefix goes on, so each change recomputes the
            ' indent instead of stacking spaces. Blank descriptions and non-text columns are left
            ' as they are.
            If sTaskDesc.Trim <> "" And gridIssue.Column(2).CellType = CellTypeEnum.TextBox Then
                gridIssue.Cell(e.Row, 2).Text = Space + sTaskDesc.Trim
            End If
            gridIssue.Cell(e.Row, 2).Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the chart from two XML files. Project1.Project is replaced only after every task
    ''' and assignment exists, so an exception before that leaves the previous chart shown. It
    ''' returns silently when no task graph file exists, and shows a message when the summary file
    ''' is missing.
    ''' </summary>
    Private Sub initialize()
        Dim szDue As String
        Dim bFound, bGenerate As Boolean
        Dim xmlDOM As XmlDocument = XmlHelper.CreateXmlDocument
        Dim row1() As String = New String(1) {}
        Dim i, k As Integer
        Dim lsfound As Integer, lefound As Integer
        Dim nl As XmlNodeList, nValue As Integer = 1
        Dim arrTo(), arrToTaskNo(), arrFrom(), arrFromTaskNo() As String
        Dim nodeTask As String
        Dim sTasks() As Task
        Dim nPos As Integer
        Dim szField As String, nLevel As Integer, subindex As Integer
        Dim assignedPerson As String, haveTaskDue As Boolean
        Dim arrTaskNo() As String
        Dim szCostType As String, Cost As String
        Dim res1 As Resource

        Try
            Dim pro As New Project(szProjectID)
            Dim szWBSXML As String = szTmpWBSFile
            Dim szSummaryXMLFile As Object = szDocPath.Trim & "\" & szProjectID & "_summary.xml"
            'first check wbs or wbs_fb file does exists
            If File.Exists(szWBSXML) = False Then
                szWBSXML = szDocPath.Trim & "\" & szProjectID & "_wbs.xml"
                If File.Exists(szWBSXML) = False Then Exit Sub
            End If
            'get start date from summary.xml file
            If File.Exists(szSummaryXMLFile) Then
                xmlDOM.Load(szSummaryXMLFile)
                nl = xmlDOM.SelectNodes("/ProjectRoot/ProjectTable")
                ' row1 receives the ExpectedStartDate of each ProjectTable node; only the first is
                ' used, and with no such node row1(0) fails and the method ends in the Catch.
                row1 = XmlHelper.GetAttributeArray(nl, "ExpectedStartDate")
                nl = xmlDOM.SelectNodes("/ProjectRoot/PERTTable")
                ' The duration dialog appears only when the summary has PERT rows. Without them
                ' bGenerate stays False and every duration comes from the task graph data.
                If nl.Count > 0 Then
                    lefound = nl.Count
                    ReDim arrToTaskNo(lefound)
                    ReDim arrTo(lefound)
                    Dim frmChart As New frmGenerateChart
                    frmChart.ShowDialog()
                    bGenerate = frmChart.bGenerate
                    nValue = frmChart.nValue
                    If Not bGenerate Then Exit Sub
                    If nValue <= 3 Then 'we can only generate project chart based on the following 4 options(ExpectedDuration,MostLikelyDuration,OptimisticDuration,PessimisticDuration)
                        arrToTaskNo = XmlHelper.GetAttributeArray(nl, "TaskNo")
                        ' nValue picks the attribute: 0 reads Duration, 1 EDuration, 2 ODuration,
                        ' 3 PDuration. arrTo(n) then holds the duration for task number
                        ' arrToTaskNo(n).
                        Select Case nValue
                            Case 0
                                arrTo = XmlHelper.GetAttributeArray(nl, "Duration")
                            Case 1
                                arrTo = XmlHelper.GetAttributeArray(nl, "EDuration")
                            Case 2
                                arrTo = XmlHelper.GetAttributeArray(nl, "ODuration")
                            Case 3
                                arrTo = XmlHelper.GetAttributeArray(nl, "PDuration")
                        End Select
                    End If
                End If
            Else
                MessageBox.Show(res.GetString("SummaryNotFound", culture1))
                Exit Sub
            End If
            ' Convert.ToDateTime parses with the current culture, so the stored date text must
            ' suit it.
            pro.Start = Convert.ToDateTime(row1(0))     'load start date into MPlayer
            xmlDOM.Load(szWBSXML)
            nl = xmlDOM.SelectNodes("/NetronLightGraph/Node")
            ' Every array gets one slot per node, but node 0 is skipped below, so the last slot
            ' stays Nothing until the sort moves it to the front.
            ReDim sTasks(nl.Count - 1)
            ReDim arrFromTaskNo(nl.Count - 1)
            ReDim arrFrom(nl.Count - 1)      'arrFrom will hold all tasks from netron,make sure no duplicate
            ReDim arrTaskNo(nl.Count - 1)

            ' The node XML is cut as text rather than parsed. The text from 10 characters after
            ' Expanded up to the next </Data> is the expanded flag, and the text from 5 characters
            ' after Note up to </Data> is the note holding the task's bracketed fields. A missing
            ' </Data> makes nPos -1, Substring throws, and the build ends in the Catch.
            For i = 1 To nl.Count - 1
                nodeTask = nl.Item(i).OuterXml
                lsfound = nodeTask.IndexOf("Expanded")     'the XML data from Netron does not have attribute,so get it from Data
                nodeTask = nodeTask.Substring(lsfound + 10)
                nPos = nodeTask.IndexOf("</Data>")
                arrTaskNo(i - 1) = nodeTask.Substring(0, nPos)  'store the parent status to decide which task is parnet task
                lsfound = nodeTask.IndexOf("Note")
                nodeTask = nodeTask.Substring(lsfound + 5)
                nPos = nodeTask.IndexOf("</Data>")
                ' The task number is read from everything after the Note marker, not only from the
                ' note text stored next.
                arrFromTaskNo(i - 1) = kpmslib.RetrieveXMLString("TaskNo", nodeTask, "[", "]")
                ' arrFrom keeps the task number, sixteen spaces and the note text; every later
                ' RetrieveXMLString lookup for a task searches this string.
                arrFrom(i - 1) = arrFromTaskNo(i - 1) + "                " + nodeTask.Substring(0, nPos)
                lsfound = nodeTask.IndexOf("Expanded")
                nodeTask = nodeTask.Substring(lsfound + 10)
                nPos = nodeTask.IndexOf("</Data>")
                ' arrTaskNo ends as task number, a hyphen and the expanded flag, e.g. 1.2-False;
                ' the dependency loop strips everything up to the first hyphen.
                arrTaskNo(i - 1) = arrFromTaskNo(i - 1) & "-" & arrTaskNo(i - 1)
            Next
            ' The three arrays are sorted by task number together, so each task stays at the same
            ' index in all three. The spare last slot is Nothing and sorts first, so sorted entry i
            ' belongs to sTasks(i - 1). Each part of a task number is padded to nine digits, so
            ' "1.2" comes before "1.10".
            Dim arrSortKey() As String = Array.ConvertAll(arrFromTaskNo, Function(s) If(s Is Nothing, s, String.Join(".", s.Split("."c).Select(Function(p) p.PadLeft(9, "0"c)))))
            ' Array.Sort reorders its key array as well, so each item array is sorted with a fresh
            ' copy of the unsorted keys. Reusing an already sorted key array would leave the next
            ' item array unsorted.
            Array.Sort(CType(arrSortKey.Clone(), String()), arrFrom)
            Array.Sort(CType(arrSortKey.Clone(), String()), arrTaskNo)
            Array.Sort(arrSortKey, arrFromTaskNo)
            i = 1
            haveTaskDue = False
            For i = 1 To nl.Count - 1
                ' Tasks are created from the sorted arrFrom, so they are added in task number
                ' order and sTasks(i - 1) is the task added in this pass.
                sTasks(i - 1) = New Task(kpmslib.RetrieveXMLString("TaskDescription", arrFrom(i), "[", "]"))
                pro.Tasks.Add(sTasks(i - 1))
                bFound = False
                If bGenerate And nValue <= 3 Then
                    ' A PERT duration is used only for a non-empty task number equal to a TaskNo
                    ' from the summary. The first match wins, and an unmatched task falls back to
                    ' the task graph's Duration field.
                    For nPos = 0 To lefound - 1
                        If arrFromTaskNo(i) = arrToTaskNo(nPos) And Not arrFromTaskNo(i) Is Nothing And arrFromTaskNo(i) <> "" Then
                            szDue = arrTo(nPos)
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        szDue = kpmslib.RetrieveXMLString("Duration", arrFrom(i), "[", "]")
                    End If
                Else
                    szDue = kpmslib.RetrieveXMLString("Duration", arrFrom(i), "[", "]")
                End If
                ' An empty duration from either source becomes 1.
                If szDue <> "" Then sTasks(i - 1).Duration = szDue Else sTasks(i - 1).Duration = "1"
                sTasks(i - 1).Estimation = True      'since ws has no due in gantt chart,use estimation to replace due.
                szCostType = kpmslib.RetrieveXMLString("CostType", arrFrom(i), "[", "]")
                ' Only cost type F stores its Cost in the task's Tag, wrapped by GenXMLString
                ' under the name cost; other types leave Tag untouched.
                If szCostType = "F" Then ' we need the fix cost for work with fixed cost
                    Cost = kpmslib.RetrieveXMLString("Cost", arrFrom(i), "[", "]")
                    sTasks(i - 1).Tag = kpmslib.GenXMLString("cost", Cost, "[", "]")
                End If
                szField = kpmslib.RetrieveXMLString("PersonAssigned", arrFrom(i), "[", "]")   'get the assigned person to task,notice more than 1 person
                ' A task with no assigned person gets one assignment to a new UnknownResource,
                ' which is created per task and not added to pro.Resources.
                If szField = "" Then
                    sTasks(i - 1).Assignments.Add(New Assignment(New UnknownResource()))
                Else
                    assignedPerson = ""
                    nLevel = 1
                    subindex = 0
                    ' The comma list is split by hand. Each name is matched by exact, untrimmed
                    ' text against pro.Resources, then reused or created once. Example:
                    ' Ann,Bob,Ann gives three assignments to two resources, and Ann, Bob makes "
                    ' Bob" a resource separate from "Bob". A trailing comma leaves an empty
                    ' remainder that ends the loop. A comma at position 0 is not split, so ",Bob"
                    ' becomes one name.
                    Do While nLevel > 0
                        nLevel = szField.IndexOf(",")    'find if there's ,
                        If (nLevel > 0) Then
                            assignedPerson = szField.Substring(0, nLevel)
                            bFound = False
                            ' On a match, Exit For leaves k at the matching index, which the
                            ' assignment below relies on.
                            For k = 0 To pro.Resources.Count - 1
                                If pro.Resources(k).Name = assignedPerson Then
                                    bFound = True      'found the same one
                                    Exit For
                                End If
                            Next
                            If bFound Then 'the same resource exists then add the assignment to the project
                                sTasks(i - 1).Assignments.Add(New Assignment(pro.Resources(k)))
                            Else
                                res1 = New Resource(assignedPerson)
                                pro.Resources.Add(res1)
                                sTasks(i - 1).Assignments.Add(New Assignment(res1))
                            End If
                            subindex = subindex + 1
                            szField = szField.Substring(nLevel + 1, szField.Length - nLevel - 1)
                        Else ' if there's only one resource name or last name in comma separated text
                            If szField = "" Then Exit Do
                            assignedPerson = szField.Substring(0, szField.Length)
                            bFound = False
                            For k = 0 To pro.Resources.Count - 1
                                If pro.Resources(k).Name = assignedPerson Then
                                    bFound = True      'found the same one
                                    Exit For
                                End If
                            Next
                            If bFound Then 'the same resource exists then add the assignment to the project
                                sTasks(i - 1).Assignments.Add(New Assignment(pro.Resources(k)))
                            Else
                                res1 = New Resource(assignedPerson)
                                pro.Resources.Add(res1)
                                sTasks(i - 1).Assignments.Add(New Assignment(res1))
                            End If
                            Exit Do 'already found last name
                        End If
                    Loop
                End If
            Next

            ' The project is attached before indents and dependencies are set, so those changes
            ' are made on the project Project1 already holds.
            Project1.Project = pro

            ' Outline depth is the number of dots in the task number, so 1.2.3 is indented twice.
            ' A dot at position 0 stops the count.
            For i = 1 To nl.Count - 1
                szField = arrFromTaskNo(i)
                nLevel = 1
                subindex = 0
                Do While nLevel > 0   'process WBSLevel to decide outline
                    nLevel = szField.IndexOf(".")
                    If nLevel <= 0 Then Exit Do
                    subindex = subindex + 1
                    szField = szField.Substring(nLevel + 1, szField.Length - nLevel - 1)
                Loop
                If subindex > 0 Then ' set as child based on outline
                    For j As Integer = 1 To subindex
                        pro.Tasks(i - 1).IncreaseIndent()
                    Next
                End If
                ' The first task gets no dependency. For the others, AfterTask names a predecessor
                ' task number, and every task with that number is checked.
                If i > 1 Then
                    szField = kpmslib.RetrieveXMLString("AfterTask", arrFrom(i), "[", "]")
                    If Not szField.Trim = "" Then
                        For j As Integer = 1 To nl.Count - 1
                            If arrFromTaskNo(j) = szField And j >= 1 Then
                                If Not arrTaskNo(j) Is Nothing Then
                                    ' arrTaskNo(j) is overwritten with the text after its first
                                    ' hyphen, e.g. 1.2-False becomes False. A later pass for the
                                    ' same j finds no hyphen and keeps False, so a predecessor
                                    ' shared by several tasks still matches. Only a flag of
                                    ' exactly False adds sTasks(j - 1) as a dependency.
                                    arrTaskNo(j) = arrTaskNo(j).Substring(arrTaskNo(j).IndexOf("-") + 1)
                                    If arrTaskNo(j) = "False" Then sTasks(i - 1).Dependencies.Add(New Dependency(sTasks(j - 1)))
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            ' The chart's current date is set one day before the project start.
            Project1.CurrentDate = pro.Start.AddDays(-1)

        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When blRefresh is set, lays out the issue grid and reloads both saved files. Without it the
    ''' grids and chart keep their content, but outside Offline mode the issue file is still
    ''' downloaded and reloaded.
    ''' </summary>
    Public Sub init()
        Dim szDocFile As String
        Try
            'blRefresh is used to control if we need to initialize the control when click tab,
            'when click build project, we do not need to initialize and copy file to local
            'otherwise, we need to initialize the control
            If blRefresh Then
                ' The other two grids are cleared whole, headers included, and only when they have
                ' more than one row and more than one column.
                If gdResourceSheet.Rows > 1 And gdResourceSheet.Cols > 1 Then
                    gdResourceSheet.Range(0, 0, gdResourceSheet.Rows - 1, gdResourceSheet.Cols - 1).ClearAll()
                End If
                If gdTaskDetails.Rows > 1 And gdTaskDetails.Cols > 1 Then
                    gdTaskDetails.Range(0, 0, gdTaskDetails.Rows - 1, gdTaskDetails.Cols - 1).ClearAll()
                End If
                With gridIssue
                    .Cols = 15
                    .Rows = 30

                    ' Clearing starts at row 1 and column 1, so row 0 and column 0 keep their
                    ' content; the header captions are rewritten below.
                    .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()

                    .DisplayFocusRect = False
                    .AllowUserSort = True
                    .ExtendLastCol = True
                    .FixedRowColStyle() = 0
                    .DefaultFont = New Font("Tahoma", 8)
                    .BorderStyle = 1
                    .DrawMode = 1
                    .BackColorFixed = Color.FromArgb(90, 158, 214)
                    .BackColorFixedSel = Color.FromArgb(110, 180, 230)
                    .BackColorBkg = Color.FromArgb(90, 158, 214)
                    .BackColor1 = Color.FromArgb(231, 235, 247)
                    .BackColor2 = Color.FromArgb(239, 243, 255)
                    .CellBorderColorFixed = Color.Black
                    .GridColor = Color.FromArgb(148, 190, 231)

                    ' Two fixed rows form the header. Most columns merge both rows into one
                    ' caption, while columns 7 to 9 and 12 to 13 merge only row 0 into a group
                    ' caption above per-column captions in row 1.
                    .FixedRows = 2

                    .Range(0, 0, 1, 0).Merge()
                    .Range(0, 1, 1, 1).Merge()
                    .Range(0, 2, 1, 2).Merge()
                    .Range(0, 3, 1, 3).Merge()
                    .Range(0, 4, 1, 4).Merge()
                    .Range(0, 5, 1, 5).Merge()
                    .Range(0, 6, 1, 6).Merge()
                    .Range(0, 7, 0, 9).Merge()
                    .Range(0, 10, 1, 10).Merge()
                    .Range(0, 11, 1, 11).Merge()
                    .Range(0, 12, 0, 13).Merge()
                    .Range(0, 14, 1, 14).Merge()

                    .Cell(0, 1).Text = "Issue No."
                    .Cell(0, 2).Text = "Issue Type"
                    .Cell(0, 3).Text = "Date Issue Identified"
                    .Cell(0, 4).Text = "Date Issue Required"
                    .Cell(0, 5).Text = "Issue Desciption"
                    .Cell(0, 6).Text = "Potential Impact(if not resolved)"
                    .Cell(0, 7).Text = "Issue Assignment"
                    .Cell(1, 7).Text = "Date Issue Identified"
                    .Cell(1, 8).Text = "Date Resolution Required"
                    .Cell(1, 9).Text = "Action Assigned To"
                    .Cell(0, 10).Text = "Issue Resolution Alternatives"
                    .Cell(0, 11).Text = "Recommendation"
                    .Cell(0, 12).Text = "Estimate of Additional Effort"
                    .Cell(1, 12).Text = "Resources Required"
                    .Cell(1, 13).Text = "Work Days/Costs"
                    .Cell(0, 14).Text = "Management Action"

                    .Column(1).Width = 80
                    .Column(2).Width = 130
                    .Column(3).Width = 130
                    .Column(4).Width = 130
                    .Column(5).Width = 130
                    .Column(6).Width = 150
                    .Column(7).Width = 100
                    .Column(8).Width = 150
                    .Column(9).Width = 100
                    .Column(10).Width = 150
                    .Column(11).Width = 150
                    .Column(12).Width = 150
                    .Column(13).Width = 150
                    .Column(14).Width = 150

                    ' Column 2 is a ComboBox, so the indent in gridIssue_CellChange, which needs a
                    ' text column, does not change it.
                    .Column(1).CellType = CellTypeEnum.TextBox
                    .Column(2).CellType = CellTypeEnum.ComboBox
                    .Column(3).CellType = CellTypeEnum.Calendar
                    .Column(4).CellType = CellTypeEnum.Calendar
                    .Column(5).CellType = CellTypeEnum.TextBox
                    .Column(6).CellType = CellTypeEnum.TextBox
                    .Column(7).CellType = CellTypeEnum.Calendar
                    .Column(8).CellType = CellTypeEnum.Calendar
                    .Column(9).CellType = CellTypeEnum.TextBox
                    .Column(10).CellType = CellTypeEnum.TextBox
                    .Column(11).CellType = CellTypeEnum.TextBox
                    .Column(12).CellType = CellTypeEnum.TextBox
                    .Column(13).CellType = CellTypeEnum.TextBox
                    .Column(14).CellType = CellTypeEnum.ComboBox

                    ' Column 13, captioned Work Days/Costs, accepts numbers with two decimals.
                    .Column(13).Mask() = MaskEnum.Numeric
                    .Column(13).DecimalLength = 2

                    .Column(7).Alignment = AlignmentEnum.LeftMiddle
                    .Column(12).Alignment = AlignmentEnum.LeftMiddle
                    .Cell(0, 6).WrapText = True

                    .Column(1).UserSortIndicator = SortIndicatorEnum.IsStringTrim
                    .Column(2).UserSortIndicator = SortIndicatorEnum.IsStringTrim
                    .Column(3).UserSortIndicator = SortIndicatorEnum.IsStringTrim
                    .Column(4).UserSortIndicator = SortIndicatorEnum.IsStringTrim

                    ' Both combo lists are cleared before filling, so repeated refreshes don't
                    ' duplicate their items.
                    .ComboBox(14).DropDownFont() = New Font("Courier New", 8)
                    .ComboBox(14).Items.Clear()
                    .ComboBox(14).Items.Add("Approve")
                    .ComboBox(14).Items.Add("Defer")
                    .ComboBox(14).Items.Add("Need Additional Informaiton")
                    .ComboBox(14).Items.Add("Disapprove")

                    .ComboBox(2).DropDownFont() = New Font("Courier New", 8)
                    .ComboBox(2).Items.Clear()
                    .ComboBox(2).Items.Add("Technical")
                    .ComboBox(2).Items.Add("Project Planning")
                    .ComboBox(2).Items.Add("Physical Resources")
                    .ComboBox(2).Items.Add("Funding Resources")
                    .ComboBox(2).Items.Add("Procedural")
                    .ComboBox(2).Items.Add("Personnel Resources")
                    .ComboBox(2).Items.Add("Others")
                End With
            End If
            ' Downloading is disabled only in Offline mode.
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            If szCurrentMode = "Offline" Then
                ' Offline, the issue grid loads from the local file only during a refresh and when
                ' the file exists.
                If File.Exists(szDocPath.Trim() & "\" & szProjectID & szExtension) And blRefresh Then gridIssue.LoadFromXML(szDocPath.Trim() & "\" & szProjectID & szExtension)
                If File.Exists(szDocPath.Trim() & "\" & szProjectID & szExtension2) And blRefresh Then
                    ' A saved chart file replaces the chart and LoadFixedCost runs on the opened
                    ' project. With no file, a refresh empties tasks and resources and restarts
                    ' the chart at the current time.
                    Project1.Open(szDocPath.Trim() & "\" & szProjectID & szExtension2, False)
                    LoadFixedCost(Project1.Project)
                Else 'if the data was deleted from tool manager then project chart should be cleared as well
                    If blRefresh Then
                        Project1.Project.Tasks.Clear()
                        Project1.Project.Resources.Clear()
                        Project1.InitialDate = Now()
                        Project1.Project.Start() = Now
                    End If
                End If

            Else
                ' Online, the issue file is downloaded first, and the grid reloads whenever the
                ' file then exists, whatever blRefresh is.
                szDocFile = szDocPath.Trim() + "\" + szProjectID + szExtension
                DownloadFile(szDocFile, False)
                If File.Exists(szDocFile) Then gridIssue.LoadFromXML(szDocFile)
                If File.Exists(szDocPath.Trim() & "\" & szProjectID & szExtension2) And blRefresh Then
                    Project1.Open(szDocPath.Trim() & "\" & szProjectID & szExtension2, False)
                    LoadFixedCost(Project1.Project)
                Else 'if the data was deleted from tool manager then project chart should be cleared as well
                    If blRefresh Then
                        Project1.Project.Tasks.Clear()
                        Project1.Project.Resources.Clear()
                        Project1.InitialDate = Now()
                        Project1.Project.Start() = Now
                    End If
                End If

            End If
            ' The first tab is selected after every call.
            JaltavanTabControl1.SelectTab(0)
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        gridIssue.Selection.InsertRows()
    End Sub

    Private Sub DToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DToolStripMenuItem.Click
        gridIssue.Selection.DeleteByRow()
    End Sub

    ''' <summary>
    ''' Actions are chosen by the clicked item's position in tsChart, so reordering the toolstrip
    ''' changes what each button does. Positions 5 and 7 do nothing.
    ''' </summary>
    Private Sub tsChart_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsChart.ItemClicked
        Dim selectIndex As Integer
        Dim RandomNum As Random = New Random
        Dim szFiles(1) As String
        Dim szIssueFile, szChartFile As String
        Dim OpenXMLFile As String
        Try
            szIssueFile = szDocPath.Trim() & "\" & szProjectID & szExtension
            szChartFile = szDocPath.Trim() & "\" & szProjectID & szExtension2
            OpenXMLFile = szProjectID & "_chart.zip"

            szFiles(0) = szIssueFile
            szFiles(1) = szChartFile
            selectIndex = tsChart.Items.IndexOf(e.ClickedItem)
            Select Case selectIndex
                Case 0
                    ' Print preview follows the selected tab: 0 the chart, 1 the resource sheet, 2
                    ' the issue grid, 3 Pert1. Both grids print their fixed rows, fixed columns
                    ' and grid lines.
                    Select Case JaltavanTabControl1.SelectedIndex
                        Case 0
                            Project1.PrintPreview()
                        Case 1
                            gdResourceSheet.PageSetup.PrintFixedRow = True
                            gdResourceSheet.PageSetup.PrintFixedColumn = True
                            gdResourceSheet.PageSetup.PrintGridLines = True
                            gdResourceSheet.PrintPreview()
                        Case 2
                            gridIssue.PageSetup.PrintFixedRow = True
                            gridIssue.PageSetup.PrintFixedColumn = True
                            gridIssue.PageSetup.PrintGridLines = True
                            gridIssue.PrintPreview()
                        Case 3
                            Pert1.PrintPreviewPERT()
                    End Select
                Case 1
                    ' On the chart tab the dialog offers *_chart.xml files, and the chosen name
                    ' becomes Project1.FileName. On any other tab it loads an *_issue.xml file
                    ' into the issue grid.
                    If JaltavanTabControl1.SelectedIndex = 0 Then
                        OpenFileDialog1.Filter = "(*_chart.xml)|*_chart.xml"
                        OpenFileDialog1.InitialDirectory = szDocPath
                        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            szIssueFile = OpenFileDialog1.FileName
                            If File.Exists(szIssueFile) Then
                                Project1.FileName = szIssueFile
                                Project1.Open(szIssueFile)
                                LoadFixedCost(Project1.Project)
                            Else
                                MessageBox.Show(res.GetString("ChartFileNotExist", culture1))
                            End If
                        End If
                    Else
                        OpenFileDialog1.Filter = "(*_issue.xml)|*_issue.xml"
                        OpenFileDialog1.InitialDirectory = szDocPath
                        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            szIssueFile = OpenFileDialog1.FileName
                            If File.Exists(szIssueFile) Then
                                gridIssue.LoadFromXML(szIssueFile)
                            Else
                                MessageBox.Show(res.GetString("IssueFileNotExist", culture1))
                            End If
                        End If
                    End If
                Case 2
                    ' If DownloadFile returns False the grid is left as is. Otherwise the issue
                    ' file is loaded, or a message appears when it is still absent.
                    If Not DownloadFile(szIssueFile, True) Then Exit Select
                    If File.Exists(szIssueFile) Then
                        gridIssue.LoadFromXML(szIssueFile)
                    Else
                        MessageBox.Show(res.GetString("IssueFileNotExist", culture1))
                    End If
                Case 3
                    ' initialize replaces the chart with a new Project built from the files once
                    ' that build succeeds.
                    GenerateGanttChart()
                Case 4
                    Project1.PageSetup()
                Case 5
                Case 6
                    ' Each click picks random colors for standard tasks. The pen gets alpha C0
                    ' hex, and the brush is a vertical gradient from alpha 40 hex to C0 hex
                    ' spanning one grid row's height.
                    Project1.StandardTaskPen = New Pen(Color.FromArgb(&HC0, RandomNum.Next(256), RandomNum.Next(256), RandomNum.Next(256)))
                    Project1.StandardTaskBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Project1.DataGridView.RowTemplate.Height), Color.FromArgb(&H40, RandomNum.Next(256), RandomNum.Next(256), RandomNum.Next(256)), Color.FromArgb(&HC0, RandomNum.Next(256), RandomNum.Next(256), RandomNum.Next(256)))
                Case 7
                Case 8
                    Project1.ShowScheduleEditPanel()
                Case 9
                    Project1.ShowResourcesEditPanel()
            End Select
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

End Class
