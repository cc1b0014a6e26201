' Records, reads and removes project baseline snapshots in an XML summary file kept beside the
' project, and reports progress and issue counts to the rest of the control. WriteSummary appends
' a BaselineSummary element under /ProjectRoot, optionally with one TaskDetails child per task.
' LoadSummary reads attributes from the stored snapshots into an array, and ClearBaselineSummary
' removes one snapshot by its BaseLineDate text. MaintainBaseline shows the Baseline dialog and
' calls the writer or the remover according to the dialog's return code. The three file routines
' all resolve the same base\ID\ID_summary.xml path from szProjectID, and each does nothing when
' that file does not already exist.
Imports DlhSoft.ProjectManagement.Framework
Imports System.Runtime.InteropServices
Imports System.IO
Imports FlexCell
Imports jaltavan.net
Imports System.Resources
Imports System.Threading
Imports System.Globalization
Imports System.Xml
Imports jaltavan.SkinControls
Imports jaltavan.pert
Imports jaltavan.Compress
Imports jaltavan.JaltavanTabControl
Imports jaltavan.UploadFile

Partial Public Class uctlProjectChart
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Builds one snapshot: project-level attributes, a cost total over all tasks, the earliest
    ''' actual start and latest actual finish found in task Tags, and per-task details when bEntire
    ''' is True. Any exception is caught and passed to kpmslib.SendPCInfo, including a task Tag date
    ''' or number that fails to convert. If a failure comes before Save, nothing reaches the file.
    ''' </summary>
    Private Sub WriteSummary(ByVal szDataPath As String, ByVal szBaseline As String, ByVal bEntire As Boolean)
        Try
            ' Running project cost, summed over every task, whether the cost comes from the Tag or
            ' is priced from work schedules.
            Dim nRes As Double = 0
            Dim xmlDoc As XmlDocument
            Dim xmlMainNode As XmlNode
            Dim xmlDeptNode As XmlNode
            Dim nLastIndex, nPos As Integer
            Dim xmlJALTAVANNode As XmlNode
            Dim szFileName As String
            Dim dtActualFinishDate, dtActualStartDate As Date
            Dim szCost As String
            Dim szActualStart, szActualFinish, szProjActualStart, szProjActualFinish As String
            Dim daSched As DateSchedule
            Dim asTask As Task
            ' Cost share of one matching resource for the current task, added to nRes and then
            ' cleared.
            Dim nWCost As Double = 0
            Dim nWCostRate As Double

            ' Per-task priced cost used only for the TaskDetails Cost attribute.
            Dim nJCost As Double = 0

            ' Trims the path back to the folder that holds the project's own folder, so the file
            ' is always base\ID\ID_summary.xml. For example, "C:\Docs\P1\plan.mpx" with ID "P1"
            ' becomes "C:\Docs\" and then "C:\Docs\P1\P1_summary.xml". A match at position 0
            ' leaves the path unchanged.
            nLastIndex = szDataPath.LastIndexOf(szProjectID)
            If nLastIndex > 0 And szProjectID <> "" Then
                szDataPath = szDataPath.Substring(0, nLastIndex)
            End If
            xmlDoc = XmlHelper.CreateXmlDocument()
            szFileName = szDataPath & szProjectID & "\" & szProjectID & "_summary.xml"
            ' The method appends only to an existing file; when the summary file is missing, it
            ' writes nothing and raises no error.
            If File.Exists(szFileName) = True Then
                xmlDoc.Load(szFileName)
                xmlJALTAVANNode = xmlDoc.SelectSingleNode("/ProjectRoot")

                xmlDeptNode = xmlDoc.CreateElement("BaselineSummary")
                ' An empty label falls back to "Baseline", and the current time is appended after
                ' a space. ClearBaselineSummary must later be given this whole combined string to
                ' find the snapshot.
                If szBaseline = "" Then szBaseline = "Baseline"
                XmlHelper.CreateAttribute(xmlDeptNode, "BaseLineDate", szBaseline & " " & Now.ToString)
                XmlHelper.CreateAttribute(xmlDeptNode, "StartDate", Me.Project1.Project.StartString)
                XmlHelper.CreateAttribute(xmlDeptNode, "FinishDate", Me.Project1.Project.FinishString)
                XmlHelper.CreateAttribute(xmlDeptNode, "Completed", Me.Project1.Project.CompletedWorkString)

                XmlHelper.CreateAttribute(xmlDeptNode, "Status", Me.Project1.Project.StatusString)
                XmlHelper.CreateAttribute(xmlDeptNode, "Task", Me.Project1.Project.Tasks.Count.ToString)
                XmlHelper.CreateAttribute(xmlDeptNode, "Duration", Me.Project1.Project.DurationString)
                XmlHelper.CreateAttribute(xmlDeptNode, "Resources", Me.Project1.Project.Resources.Count.ToString)
                ' Budget is the project's Tag, stored as it stands.
                XmlHelper.CreateAttribute(xmlDeptNode, "Budget", Me.Project1.Project.Tag)
                XmlHelper.CreateAttribute(xmlDeptNode, "EstimatedDelay", Me.Project1.Project.EstimatedDelayString)
                XmlHelper.CreateAttribute(xmlDeptNode, "Percentage", Me.Project1.Project.PercentCompletedString)


                nRes = 0
                szCost = ""
                szActualStart = ""
                szActualFinish = ""
                szProjActualStart = ""
                szProjActualFinish = ""
                ' Reuses nLastIndex as the task counter, since the trimmed path no longer needs
                ' it. The cost, actualstart and actualfinish values are pulled from each task's
                ' Tag, with "[" and "]" passed as delimiters.
                For nLastIndex = 0 To Me.Project1.Project.Tasks.Count - 1
                    szCost = kpmslib.RetrieveXMLString("cost", Me.Project1.Project.Tasks.Item(nLastIndex).Tag, "[", "]")
                    szActualStart = kpmslib.RetrieveXMLString("actualstart", Me.Project1.Project.Tasks.Item(nLastIndex).Tag, "[", "]")
                    szActualFinish = kpmslib.RetrieveXMLString("actualfinish", Me.Project1.Project.Tasks.Item(nLastIndex).Tag, "[", "]")
                    If szActualStart <> "" Then
                        dtActualStartDate = Convert.ToDateTime(szActualStart)
                        ' The first actual start seeds a running minimum, and later starts replace
                        ' it only when they are earlier; a start on day 5 and then one on day 2
                        ' leaves day 2. The value is kept as a string and reparsed at each
                        ' comparison, so it round-trips through the current culture's format.
                        If szProjActualStart = "" Then szProjActualStart = dtActualStartDate.ToString
                        If dtActualStartDate < Convert.ToDateTime(szProjActualStart) Then szProjActualStart = dtActualStartDate.ToString
                    End If
                    If szActualFinish <> "" Then
                        dtActualFinishDate = Convert.ToDateTime(szActualFinish)
                        If szProjActualFinish = "" Then szProjActualFinish = dtActualFinishDate.ToString
                        ' Mirrors the start logic as a running maximum, so the latest actual
                        ' finish among all tasks is kept.
                        If dtActualFinishDate > Convert.ToDateTime(szProjActualFinish) Then szProjActualFinish = dtActualFinishDate.ToString
                    End If
                    ' A cost stored in the Tag takes precedence. Otherwise the cost is priced from
                    ' the task's work schedules, once for every resource whose task list has a
                    ' task with the same Name.
                    If szCost <> "" Then
                        nRes = nRes + Convert.ToDouble(szCost)
                    Else
                        For nPos = 0 To Me.Project1.Project.Resources.Count - 1
                            For Each asTask In Project1.Project.Resources(nPos).Tasks
                                If asTask.Name = Me.Project1.Project.Tasks.Item(nLastIndex).Name Then
                                    For Each daSched In Me.Project1.Project.Tasks.Item(nLastIndex).WorkTime
                                        Try
                                            If daSched.Tag <> 0 Then

                                                nWCostRate = Convert.ToDouble(daSched.Tag)

                                            Else
                                                nWCostRate = 0
                                            End If
                                        Catch
                                            nWCostRate = 0
                                        End Try

                                        ' Each schedule is priced per interval. The first two
                                        ' intervals use the resource's WorkHourCost and a third
                                        ' uses OvertimeWorkSupplementalHourCost, each divided by
                                        ' the task's assignment count. Schedules with zero or more
                                        ' than three intervals add nothing. For example, one
                                        ' interval of duration 8 at WorkHourCost 50 on a task with
                                        ' 2 assignments adds 8*50/2 = 200.
                                        Select Case daSched.TimeIntervalCollection.Count

                                            Case 1
                                                nWCost = nWCost + (daSched.TimeIntervalCollection.Item(0).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                            Case 2
                                                nWCost = nWCost + (daSched.TimeIntervalCollection.Item(0).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                nWCost = nWCost + (daSched.TimeIntervalCollection.Item(1).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                            Case 3
                                                nWCost = nWCost + (daSched.TimeIntervalCollection.Item(0).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                nWCost = nWCost + (daSched.TimeIntervalCollection.Item(1).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                nWCost = nWCost + (daSched.TimeIntervalCollection.Item(2).Duration * Me.Project1.Project.Resources(nPos).OvertimeWorkSupplementalHourCost / asTask.Assignments.Count)
                                        End Select
                                    Next
                                    ' Added and cleared per matching resource, so a task assigned
                                    ' to two resources contributes both shares to nRes.
                                    nRes = nRes + nWCost
                                    nWCost = 0
                                End If
                            Next
                        Next
                        nWCost = 0
                        nWCostRate = 0
                    End If
                Next
                ' Written with the current culture's number format, as are the dates below.
                XmlHelper.CreateAttribute(xmlDeptNode, "Cost", nRes.ToString)
                ' Both actual dates stay empty strings when no task Tag holds them.
                XmlHelper.CreateAttribute(xmlDeptNode, "ActualStart", szProjActualStart)
                XmlHelper.CreateAttribute(xmlDeptNode, "ActualFinish", szProjActualFinish)

                ' MaintainBaseline passes the inverse of the dialog's bSummary flag, so a
                ' summary-only snapshot skips this block.
                If bEntire = True Then
                    For nLastIndex = 0 To Me.Project1.Project.Tasks.Count - 1
                        xmlMainNode = xmlDoc.CreateElement("TaskDetails")

                        XmlHelper.CreateAttribute(xmlMainNode, "TaskName", Me.Project1.Project.Tasks.Item(nLastIndex).Name)
                        XmlHelper.CreateAttribute(xmlMainNode, "Start", Me.Project1.Project.Tasks.Item(nLastIndex).StartString)
                        XmlHelper.CreateAttribute(xmlMainNode, "Finish", Me.Project1.Project.Tasks.Item(nLastIndex).FinishString)
                        XmlHelper.CreateAttribute(xmlMainNode, "ActualStart", kpmslib.RetrieveXMLString("actualstart", Me.Project1.Project.Tasks.Item(nLastIndex).Tag, "[", "]"))
                        XmlHelper.CreateAttribute(xmlMainNode, "ActualFinish", kpmslib.RetrieveXMLString("actualfinish", Me.Project1.Project.Tasks.Item(nLastIndex).Tag, "[", "]"))

                        XmlHelper.CreateAttribute(xmlMainNode, "CompletedWork", Me.Project1.Project.Tasks.Item(nLastIndex).CompletedWorkString)
                        XmlHelper.CreateAttribute(xmlMainNode, "Duration", Me.Project1.Project.Tasks.Item(nLastIndex).DurationString)
                        XmlHelper.CreateAttribute(xmlMainNode, "Milestone", Me.Project1.Project.Tasks.Item(nLastIndex).Milestone.ToString)
                        XmlHelper.CreateAttribute(xmlMainNode, "Percentage", Me.Project1.Project.Tasks.Item(nLastIndex).PercentCompletedString)
                        ' When the Tag carries a cost, the Cost attribute is filled from the Tag.
                        ' Otherwise, the same per-resource pricing as in the totals loop is
                        ' repeated into nJCost.
                        If kpmslib.RetrieveXMLString("cost", Me.Project1.Project.Tasks.Item(nLastIndex).Tag, "[", "]") <> "" Then
                            XmlHelper.CreateAttribute(xmlMainNode, "Cost", Me.Project1.Project.Tasks.Item(nLastIndex).Tag)
                        Else
                            'Loop through resources
                            For nPos = 0 To Me.Project1.Project.Resources.Count - 1

                                'Loop through Tasks in a resource
                                For Each asTask In Project1.Project.Resources(nPos).Tasks
                                    If asTask.Name = Me.Project1.Project.Tasks.Item(nLastIndex).Name Then
                                        For Each daSched In Me.Project1.Project.Tasks.Item(nLastIndex).WorkTime
                                            Try
                                                If daSched.Tag <> 0 Then

                                                    nWCostRate = Convert.ToDouble(daSched.Tag)

                                                Else
                                                    nWCostRate = 0
                                                End If
                                            Catch
                                                nWCostRate = 0
                                            End Try

                                            Select Case daSched.TimeIntervalCollection.Count

                                                Case 1
                                                    nJCost = nJCost + (daSched.TimeIntervalCollection.Item(0).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                Case 2
                                                    nJCost = nJCost + (daSched.TimeIntervalCollection.Item(0).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                    nJCost = nJCost + (daSched.TimeIntervalCollection.Item(1).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                Case 3
                                                    nJCost = nJCost + (daSched.TimeIntervalCollection.Item(0).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                    nJCost = nJCost + (daSched.TimeIntervalCollection.Item(1).Duration * Me.Project1.Project.Resources(nPos).WorkHourCost / asTask.Assignments.Count)
                                                    nJCost = nJCost + (daSched.TimeIntervalCollection.Item(2).Duration * Me.Project1.Project.Resources(nPos).OvertimeWorkSupplementalHourCost / asTask.Assignments.Count)
                                            End Select
                                        Next
                                        ' nJCost keeps accumulating across matching resources and
                                        ' is reset only after the resource loop, so each write
                                        ' carries the running sum so far. If no resource lists a
                                        ' task of this name, no Cost attribute is written for it.
                                        XmlHelper.CreateAttribute(xmlMainNode, "Cost", nJCost.ToString)
                                    End If
                                Next
                            Next
                            nJCost = 0
                            nWCostRate = 0
                        End If
                        XmlHelper.CreateAttribute(xmlMainNode, "Assignments", Me.Project1.Project.Tasks.Item(nLastIndex).AssignmentsString)
                        ' Each TaskDetails element becomes a child of the snapshot being built,
                        ' not of the document root.
                        xmlDeptNode.AppendChild(xmlMainNode)
                    Next
                End If
                ' The snapshot is placed after any existing ones. If /ProjectRoot is absent,
                ' xmlJALTAVANNode is Nothing, this call throws, and the handler below catches it
                ' before anything is saved.
                xmlJALTAVANNode.AppendChild(xmlDeptNode)
                xmlDoc.Save(szFileName)
            End If

        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies attributes of the file's BaselineSummary elements into szBase, from BaseLineDate in
    ''' slot 0 to Percentage in slot 11, with Budget in 8 and Cost in 9. Each slot takes element 0
    ''' of the array that XmlHelper.GetAttributeArray returns. Errors go to kpmslib.SendPCInfo, and
    ''' szBase keeps whatever slots were filled.
    ''' </summary>
    Private Sub LoadSummary(ByVal szDataPath As String, ByRef szBase() As String)
        Try
            Dim xmlDoc As XmlDocument
            Dim nLastIndex As Integer
            Dim xmlJALTAVANList As XmlNodeList
            Dim xmlJALTAVANNode As XmlNode
            Dim szFileName As String
            Dim szTmp() As String
            ' Indices 0 to 12 are created before anything else, so callers always get an array.
            ' With no file or no snapshots, every element stays Nothing, and index 12 is never
            ' filled.
            ReDim szBase(12)

            ' Uses the same folder trimming as WriteSummary, so all three routines open the same
            ' file.
            nLastIndex = szDataPath.LastIndexOf(szProjectID)
            If nLastIndex > 0 And szProjectID <> "" Then
                szDataPath = szDataPath.Substring(0, nLastIndex)
            End If
            xmlDoc = XmlHelper.CreateXmlDocument()
            szFileName = szDataPath & szProjectID & "\" & szProjectID & "_summary.xml"
            If File.Exists(szFileName) = True Then
                xmlDoc.Load(szFileName)
                xmlJALTAVANNode = xmlDoc.SelectSingleNode("/ProjectRoot")
                xmlJALTAVANList = xmlDoc.SelectNodes("/ProjectRoot/BaselineSummary")

                ' With no stored snapshots, the array is returned untouched.
                If xmlJALTAVANList.Count > 0 Then
                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "BaseLineDate")
                    szBase(0) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "StartDate")
                    szBase(1) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "FinishDate")
                    szBase(2) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Completed")
                    szBase(3) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Status")
                    szBase(4) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Task")
                    szBase(5) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Duration")
                    szBase(6) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Resources")
                    szBase(7) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Budget")
                    szBase(8) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Cost")
                    szBase(9) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "EstimatedDelay")
                    szBase(10) = szTmp(0)

                    szTmp = XmlHelper.GetAttributeArray(xmlJALTAVANList, "Percentage")
                    szBase(11) = szTmp(0)

                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(Me.bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the first BaselineSummary whose BaseLineDate exactly equals szBaseline, meaning the
    ''' full label-plus-timestamp string that WriteSummary stored. The file is saved even when
    ''' nothing matched, and a missing file is left alone.
    ''' </summary>
    Private Sub ClearBaselineSummary(ByVal szDataPath As String, ByVal szBaseline As String)
        Try
            Dim xmlDoc As XmlDocument
            Dim nLastIndex As Integer
            Dim xmlBaseNode As XmlNode
            Dim xmlBaseList As XmlNodeList
            Dim xmlJALTAVANNode As XmlNode
            Dim szFileName As String
            Dim szTmp() As String

            nLastIndex = szDataPath.LastIndexOf(szProjectID)
            If nLastIndex > 0 And szProjectID <> "" Then
                szDataPath = szDataPath.Substring(0, nLastIndex)
            End If
            xmlDoc = XmlHelper.CreateXmlDocument()
            szFileName = szDataPath & szProjectID & "\" & szProjectID & "_summary.xml"
            If File.Exists(szFileName) = True Then
                xmlDoc.Load(szFileName)
                xmlJALTAVANNode = xmlDoc.SelectSingleNode("/ProjectRoot")
                ' The XPath is absolute, so it selects from the document root whatever node it is
                ' called on.
                xmlBaseList = xmlJALTAVANNode.SelectNodes("/ProjectRoot/BaselineSummary")

                If xmlBaseList.Count > 0 Then
                    szTmp = XmlHelper.GetAttributeArray(xmlBaseList, "BaseLineDate")

                    ' szTmp is indexed in step with xmlBaseList. Exit For stops at the first
                    ' match, so other snapshots with the same text remain.
                    For nLastIndex = 0 To xmlBaseList.Count - 1
                        If szTmp(nLastIndex) = szBaseline Then
                            xmlJALTAVANNode.RemoveChild(xmlBaseList.Item(nLastIndex))
                            Exit For
                        End If
                    Next
                End If
                xmlDoc.Save(szFileName)
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the Baseline dialog modally after copying bConnected, res and culture1 into it, then
    ''' acts on nReturn. A value of 2 writes a new snapshot, 1 removes the chosen one, and 0 or any
    ''' other value does nothing.
    ''' </summary>
    Private Sub MaintainBaseline()
        Dim frmSync As New Baseline

        frmSync.bConnected = Me.bConnected
        frmSync.res = Me.res
        frmSync.culture1 = Me.culture1


        ' The dialog receives the document path and project ID before it is shown.
        frmSync.LoadBaselines(Me.szDocPath, Me.szProjectID)
        frmSync.ShowDialog()


        Select Case frmSync.nReturn
            Case 2
                ' When bSummary is True, bEntire becomes False, so only project-level attributes
                ' are written.
                WriteSummary(Me.szDocPath, frmSync.szBaseline, Not frmSync.bSummary)
            Case 1
                ClearBaselineSummary(Me.szDocPath, frmSync.szBaseline)

            Case 0
                'Cancel button
        End Select

    End Sub

    ''' <summary>
    ''' Opens the CurrentReport form centred and modal, passing the report type, connection flag,
    ''' project ID, mode, path and the current Project1.Project.
    ''' </summary>
    Sub ShowReport(ByVal szType As String)
        Dim frmCurrentReport As New CurrentReport
        frmCurrentReport.szReportType = szType
        frmCurrentReport.StartPosition = FormStartPosition.CenterScreen
        frmCurrentReport.bConnected = bConnected
        frmCurrentReport.szProjectID = szProjectID
        frmCurrentReport.szMode = szCurrentMode
        frmCurrentReport.szProjectPath = szDocPath
        frmCurrentReport.pjCurrent = Project1.Project
        frmCurrentReport.ShowDialog()
    End Sub
    ''' <summary>
    ''' Hands the control's current Project to the caller through the ByRef parameter.
    ''' </summary>
    Public Sub GetProjectInfo(ByRef pjTmp As Project)
        pjTmp = Project1.Project
    End Sub
    ''' <summary>
    ''' Inserts a column at the selection before asking for its name. If the dialog returns an empty
    ''' name, the selected column is deleted again, which undoes the insert. Type code t gives a
    ''' text box, d a calendar, and n a numeric cell with mask and nDec decimals. Any other code
    ''' keeps the default cell type.
    ''' </summary>
    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddColumnToolStripMenuItem.Click
        gridIssue.Selection.InsertCols()
        Dim kDialog As New frmAddColumnName

        kDialog.ShowDialog()
        If kDialog.szColumnName <> "" Then
            ' Row 0 is the header row; the new name goes into the selection's last column.
            gridIssue.Cell(0, gridIssue.Selection.LastCol).Text = kDialog.szColumnName
            Select Case kDialog.szType
                Case "t"
                    gridIssue.Selection.CellType = FlexCell.CellTypeEnum.TextBox
                Case "d"
                    gridIssue.Selection.CellType = FlexCell.CellTypeEnum.Calendar
                Case "n"
                    gridIssue.Selection.CellType = FlexCell.CellTypeEnum.Number
                    gridIssue.Column(gridIssue.Selection.LastCol).Mask = FlexCell.MaskEnum.Numeric
                    gridIssue.Column(gridIssue.Selection.LastCol).DecimalLength = kDialog.nDec
            End Select
        Else
            gridIssue.Selection.DeleteByCol()
        End If
    End Sub

    Private Sub DeleteColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteColumnToolStripMenuItem.Click
        ' Columns headed "Issue No." or "Management Action" cannot be deleted, because GetIssues
        ' locates the action column by that header text.
        If gridIssue.Cell(0, gridIssue.Selection.LastCol).Text <> "Issue No." And gridIssue.Cell(0, gridIssue.Selection.LastCol).Text <> "Management Action" Then
            gridIssue.Selection.DeleteByCol()
        End If
    End Sub
    ''' <summary>
    ''' Tallies issue rows by their Management Action text into the ByRef counters. The counters are
    ''' incremented and never reset, so callers pass zeros to get a fresh count. Rows whose column 1
    ''' is empty are skipped. An action outside the four listed values counts as nOther, and an
    ''' empty action counts nowhere.
    ''' </summary>
    Public Function GetIssues(ByRef nApprove As Integer, ByRef nDisapprove As Integer, ByRef nDefer As Integer, ByRef nAdditionalInfo As Integer, ByRef nOther As Integer)
        Dim nCol, nActionCol As Integer
        Dim szAction As String

        nCol = 0
        nActionCol = 0
        ' Every header is scanned and the last column titled "Management Action" wins. If no
        ' column has that title, nActionCol stays 0 and column 0 is read as the action.
        For nCol = 0 To gridIssue.Cols - 1
            If gridIssue.Cell(0, nCol).Text = "Management Action" Then
                nActionCol = nCol
            End If
        Next
        ' nCol is reused here as the row index; starting at 1 skips the header row.
        For nCol = 1 To gridIssue.Rows - 1
            If gridIssue.Cell(nCol, 1).Text <> "" Then
                szAction = gridIssue.Cell(nCol, nActionCol).Text
                Select Case szAction
                    Case "Approve"
                        nApprove = nApprove + 1
                    Case "Disapprove"
                        nDisapprove = nDisapprove + 1
                    Case "Defer"
                        nDefer = nDefer + 1
                    ' The action text must match this case label exactly, character for character,
                    ' to be counted here.
                    Case "Need Additional Informaiton"
                        nAdditionalInfo = nAdditionalInfo + 1
                    Case Else
                        If gridIssue.Cell(nCol, nActionCol).Text <> "" Then
                            nOther = nOther + 1
                        End If
                End Select
            End If
        Next
    End Function
    ''' <summary>
    ''' Counts only leaf tasks (HasSubTasks False), sorted by PercentCompleted: 0 is unstarted,
    ''' values strictly between 0 and 100 are started, and exactly 100 is completed. The counters
    ''' are added to, never reset. For example, leaf tasks at 0, 40 and 100 percent plus a parent
    ''' task at 50 add 1 to each counter, and the parent is ignored.
    ''' </summary>
    Public Sub GetTaskInfo(ByRef nUnstarted As Integer, ByRef nStarted As Integer, ByRef nCompleted As Integer)
        Dim nPos As Integer

        For nPos = 0 To Me.Project1.Project.Tasks.Count - 1
            If Me.Project1.Project.Tasks(nPos).PercentCompleted = 0 And Me.Project1.Project.Tasks(nPos).HasSubTasks = False Then
                nUnstarted = nUnstarted + 1
            End If
            If Me.Project1.Project.Tasks(nPos).PercentCompleted > 0 And Me.Project1.Project.Tasks(nPos).PercentCompleted < 100 And Me.Project1.Project.Tasks(nPos).HasSubTasks = False Then
                nStarted = nStarted + 1
            End If
            If Me.Project1.Project.Tasks(nPos).PercentCompleted = 100 And Me.Project1.Project.Tasks(nPos).HasSubTasks = False Then
                nCompleted = nCompleted + 1
            End If
        Next
    End Sub

End Class
