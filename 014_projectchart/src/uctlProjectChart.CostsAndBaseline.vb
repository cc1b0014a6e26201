' Shows each resource's task costs in a grid and lets the user edit a task's daily hours,
' including overtime. Fixed costs and overtime are kept in the project's Notes as an OtherCost XML
' document. Fixed costs live in task Tags. WriteFixedCost writes all Tags and every day's
' third-interval hours to Notes. LoadFixedCost puts the costs back into Tags by WBS code or name,
' and LoadWorkTime rebuilds one task's days from Notes. gdResourceReload reads both, prices days
' at the resource's standard and overtime rates split across assignments, and totals every cost
' into Project.Tag. The cell-change handler saves each edit to Notes at once and reprices the
' selected sheet row.
Imports DlhSoft.ProjectManagement.Framework
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports FlexCell
Imports System.Xml
Imports System.Threading
Imports System.Globalization
Imports System.Resources

Partial Public Class uctlProjectChart
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds gdResourceSheet as one row per resource followed by one row per task assigned to
    ''' it, with the task's cost in column 5 marked Fixed or Work. Work costs build up in ofCost,
    ''' and fixed costs are added from the task list after the grid loop, so Project.Tag ends as the
    ''' grand total. Any exception is reported through SendPCInfo and leaves the sheet partly
    ''' filled.
    ''' </summary>
    Private Sub gdResourceReload()
        Dim i, j, n As Integer
        ' atotal holds one task's work cost and is reset after each task; ofCost runs across the
        ' whole reload.
        Dim ot, atotal, ofCost As Double
        Dim ds As DateSchedule
        Dim tsk As Task
        Dim strCost As String
        Try
            With gdResourceSheet
                ' Clears every old cell before the grid is cut back to the header plus one spare
                ' row; rows are inserted again as the loop needs them.
                .Range(0, 0, .Rows - 1, .Cols - 1).ClearText()
                .Cols = 7
                .Rows = 2
                .DisplayFocusRect = False
                .AllowUserSort = False
                .ExtendLastCol = False
                .FixedRowColStyle = FixedRowColStyleEnum.None
                .DefaultFont = New Font("Tahoma", 8)
                .BorderStyle = BorderStyleEnum.Single
                .DrawMode = DrawModeEnum.Buffered

                .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                .CellBorderColorFixed = System.Drawing.Color.Black

                .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))
                ' Columns 0 and 1 are fixed; column 0 carries no text and column 1 the resource
                ' names.
                .FixedCols = 2

                .Cell(0, 1).Text = "Resource Name"
                .Cell(0, 2).Text = "Task"
                .Cell(0, 3).Text = "Standard Rate"
                .Cell(0, 4).Text = "Overtime Rate"
                .Cell(0, 5).Text = "Total Cost"
                .Cell(0, 6).Text = "Cost Type"

                ' j is the next row to fill; row 0 holds the headers.
                j = 1
                For i = 0 To Project1.Project.Resources.Count - 1
                    ' Whenever fewer than two rows remain from j on, two rows are inserted before
                    ' the last, so a spare row always follows the one being written. Example: with
                    ' 2 rows and j = 1 the grid grows to 4; the task at j = 2 fits, and the one at
                    ' j = 3 grows it to 6.
                    If j + 1 >= .Rows Then gdResourceSheet.InsertRow(.Rows - 1, 2)
                    .Cell(j, 1).Text = Project1.Project.Resources(i).Name
                    j = j + 1
                    For Each tsk In Project1.Project.Resources(i).Tasks
                        If j + 1 >= .Rows Then gdResourceSheet.InsertRow(.Rows - 1, 2)
                        gdResourceSheet.Cell(j, 2).Text = tsk.Name
                        ' The resource's rates are repeated on each of its task rows; the
                        ' cell-change handler reads them back from columns 3 and 4.
                        gdResourceSheet.Cell(j, 3).Text = Project1.Project.Resources(i).WorkHourCost
                        gdResourceSheet.Cell(j, 4).Text = Project1.Project.Resources(i).OvertimeWorkSupplementalHourCost
                        strCost = RetrieveXMLString("cost", tsk.Tag, "[", "]")
                        ' A non-empty value from the task's Tag is shown as a fixed cost as it
                        ' stands; otherwise the cost is worked out from the task's days.
                        If strCost <> "" Then
                            gdResourceSheet.Cell(j, 5).Text = strCost
                            gdResourceSheet.Cell(j, 6).Text = "Fixed"
                        Else
                            n = 1
                            ' Restores the saved overtime into this task's days before they are
                            ' priced, so the third interval holds what Notes says.
                            LoadWorkTime(Project1.Project, tsk)
                            For Each ds In tsk.WorkTime
                                Try
                                    If ds.Tag <> 0 Then
                                        ot = Convert.ToDouble(ds.Tag)
                                    Else
                                        ot = 0
                                    End If
                                Catch ex As Exception
                                    ot = 0
                                End Try

                                ' Intervals 0 and 1 are priced at the standard rate and interval 2
                                ' at the overtime rate, each divided by the task's assignment
                                ' count; a day with any other number of intervals adds nothing.
                                ' Example: 4 and 4 hours at 10 with 2 assignments add 40.
                                Select Case ds.TimeIntervalCollection.Count
                                    Case 1
                                        atotal = atotal + ds.TimeIntervalCollection(0).Duration * Project1.Project.Resources(i).WorkHourCost / tsk.Assignments.Count
                                    Case 2
                                        atotal = atotal + ds.TimeIntervalCollection(0).Duration * Project1.Project.Resources(i).WorkHourCost / tsk.Assignments.Count
                                        atotal = atotal + ds.TimeIntervalCollection(1).Duration * Project1.Project.Resources(i).WorkHourCost / tsk.Assignments.Count
                                    Case 3
                                        atotal = atotal + ds.TimeIntervalCollection(0).Duration * Project1.Project.Resources(i).WorkHourCost / tsk.Assignments.Count
                                        atotal = atotal + ds.TimeIntervalCollection(1).Duration * Project1.Project.Resources(i).WorkHourCost / tsk.Assignments.Count
                                        atotal = atotal + ds.TimeIntervalCollection(2).Duration * Project1.Project.Resources(i).OvertimeWorkSupplementalHourCost / tsk.Assignments.Count
                                End Select
                                n = n + 1
                            Next
                            gdResourceSheet.Cell(j, 5).Text = atotal.ToString
                            gdResourceSheet.Cell(j, 6).Text = "Work"
                            ' Work cost is a per-resource share, so a task worked by two resources
                            ' adds two shares here.
                            ofCost = ofCost + atotal
                        End If
                        j = j + 1
                        atotal = 0
                        ot = 0
                    Next
                Next

                ' Trims the spare rows so the grid ends right after the last written row.
                .Rows = j
                ' Locks every cell below the header from column 1 on, so users cannot type into
                ' the sheet; column 5 is still updated from code by the task-details handler.
                If (.Rows > 1) And (.Cols > 1) Then .Range(1, 1, .Rows - 1, .Cols - 1).Locked = True
            End With

            ' Project.Tag receives the sum of all fixed and work costs as text. Each task's fixed
            ' cost counts once, whoever is assigned; a non-numeric cost throws here.
            For Each tsk In Project1.Project.Tasks
                strCost = RetrieveXMLString("cost", tsk.Tag, "[", "]")
                If strCost <> "" Then ofCost = ofCost + Convert.ToDouble(strCost)
            Next
            Project1.Project.Tag = ofCost.ToString
        Catch ex As Exception
            ' A failure before the final assignment leaves Project.Tag unchanged.
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Applies an hours edit in gdTaskDetails to the matching day of tmptask, saves it to Notes and
    ''' reprices the resource-sheet row. Day columns start at 3 in WorkTime order, and rows 1, 2 and
    ''' 3 map to intervals 0, 1 and 2 of that day.
    ''' </summary>
    Private Sub gdTaskDetails_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles gdTaskDetails.CellChange
        Dim i, day As Integer
        Dim rTmp, RateTotal As Double
        Dim d As DateSchedule
        Dim tiCol As TimeInterval

        ' Columns 0 to 2, columns with no header text and rows outside 1 to 3 are ignored, and
        ' nothing runs unless bStartEdit is True.
        If e.Col <= 2 Then Exit Sub
        If gdTaskDetails.Cell(0, e.Col).Text = "" Then Exit Sub
        If (e.Row < 1) Or (e.Row > 3) Then Exit Sub
        If Not (bStartEdit) Then Exit Sub
        ' Non-numeric text only shows a localized message; the schedule is left unchanged.
        If Not IsNumeric(gdTaskDetails.Cell(e.Row, e.Col).Text) Then
            MessageBox.Show(res.GetString("InputNumericHours", culture1))
            Exit Sub
        End If

        ' Walks WorkTime to the day for the edited column: column 3 is day 1, column 4 is day 2,
        ' and so on.
        day = 1
        For Each d In tmptask.WorkTime
            If day = (e.Col - 2) Then Exit For
            day = day + 1
        Next

        Select Case e.Row
            Case 1
                ' Requires the day to already have at least one interval.
                d.TimeIntervalCollection(0).Duration = Convert.ToDouble(gdTaskDetails.Cell(e.Row, e.Col).Text)
            Case 2
                Try
                    ' A day with only one interval gets a second interval built with 13 and the
                    ' typed hours; otherwise the existing second interval's hours are replaced.
                    If d.TimeIntervalCollection.Count = 1 Then
                        rTmp = Convert.ToDouble(gdTaskDetails.Cell(e.Row, e.Col).Text)
                        tiCol = New TimeInterval(13, rTmp)
                        d.TimeIntervalCollection.Add(tiCol)
                    Else
                        d.TimeIntervalCollection(1).Duration = Convert.ToDouble(gdTaskDetails.Cell(e.Row, e.Col).Text)
                    End If

                Catch ex As Exception
                    SendPCInfo(bConnected, ex.ToString)
                End Try

            Case 3
                ' Overtime needs a second interval first, so a zero-hour one built with 13 is
                ' added when missing. The overtime is then appended with 18 as the third interval,
                ' or replaces the third interval's hours if one exists. This matches the layout
                ' LoadWorkTime builds and the index 2 that WriteFixedCost and the reload read.
                If d.TimeIntervalCollection.Count = 1 Then
                    rTmp = 0
                    tiCol = New TimeInterval(13, rTmp)
                    d.TimeIntervalCollection.Add(tiCol)
                End If

                If d.TimeIntervalCollection.Count = 2 Then
                    rTmp = Convert.ToDouble(gdTaskDetails.Cell(e.Row, e.Col).Text)
                    tiCol = New TimeInterval(18, rTmp)
                    d.TimeIntervalCollection.Add(tiCol)
                Else
                    d.TimeIntervalCollection(2).Duration = Convert.ToDouble(gdTaskDetails.Cell(e.Row, e.Col).Text)
                End If

        End Select
        ' Notes take the typed hours at once, so the overtime that the next reload applies from
        ' them is the one typed.
        WriteFixedCost(Project1.Project)
        ' Rows 1 and 2 are priced at the selected resource row's standard rate and row 3 at its
        ' overtime rate, summed over every day column and split equally among the task's
        ' assignments, as in the reload. Example: 4, 4 and 2 hours at 10 and 15 give 110 for that
        ' column with one assignment. Every cell from column 3 on in rows 1 to 3 must be numeric,
        ' or Convert throws here.
        For i = 3 To gdTaskDetails.Cols - 1
            RateTotal = RateTotal + Convert.ToDouble(gdTaskDetails.Cell(1, i).Text) * Convert.ToDouble(gdResourceSheet.Cell(gdResourceSheet.Selection.FirstRow, 3).Text) + _
                Convert.ToDouble(gdTaskDetails.Cell(2, i).Text) * Convert.ToDouble(gdResourceSheet.Cell(gdResourceSheet.Selection.FirstRow, 3).Text) + _
                Convert.ToDouble(gdTaskDetails.Cell(3, i).Text) * Convert.ToDouble(gdResourceSheet.Cell(gdResourceSheet.Selection.FirstRow, 4).Text)
        Next
        ' The row written is whichever row is selected in gdResourceSheet, so that selection must
        ' be tmptask's row for the right cost to change; Refresh redraws the cell at once.
        gdResourceSheet.Cell(gdResourceSheet.Selection.FirstRow, 5).Text = (RateTotal / tmptask.Assignments.Count).ToString
        gdResourceSheet.Cell(gdResourceSheet.Selection.FirstRow, 5).Refresh()

    End Sub
    ''' <summary>
    ''' Restores fixed costs from the OtherCost document in Notes into task Tags. Each Value entry
    ''' goes to the first task with the same WBS code, or else to the first with the same name. An
    ''' entry matching neither is dropped, and tasks with no entry keep their Tag. On a parse error
    ''' the error is reported, and entries already applied stay applied.
    ''' </summary>
    Private Sub LoadFixedCost(ByRef tmpProject As Project)
        Dim xmlDoc As XmlDocument
        Dim xmlNodeList As XmlNodeList
        Dim i, j As Integer
        Dim isAssigned As Boolean
        Dim TaskName(), Cost(), WbsCode() As String
        xmlDoc = CreateXmlDocument()
        isAssigned = False

        ' There is nothing to restore when Notes is absent or empty.
        If (tmpProject.Notes Is Nothing) Or (tmpProject.Notes = "") Then Exit Sub
        Try
            xmlDoc.LoadXml(tmpProject.Notes)
            xmlNodeList = xmlDoc.SelectNodes("/OtherCost/Value")
            If xmlNodeList.Count > 0 Then
                TaskName = GetAttributeArray(xmlNodeList, "TaskName")
                WbsCode = GetAttributeArray(xmlNodeList, "WbsCode")
                Cost = GetAttributeArray(xmlNodeList, "Cost")
                For i = 0 To xmlNodeList.Count - 1
                    For j = 0 To tmpProject.Tasks.Count - 1
                        If WbsCode(i) = tmpProject.Tasks(j).WbsCode Then
                            tmpProject.Tasks(j).Tag = Cost(i)
                            isAssigned = True
                            Exit For
                        End If
                    Next
                    If Not (isAssigned) Then
                        For j = 0 To tmpProject.Tasks.Count - 1
                            If TaskName(i) = tmpProject.Tasks(j).Name Then
                                tmpProject.Tasks(j).Tag = Cost(i)
                                isAssigned = True
                                Exit For
                            End If
                        Next
                    End If
                    ' Reset for each entry, so the name search runs for the next entry unless its
                    ' WBS code matches.
                    isAssigned = False
                Next
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds Notes from scratch. It writes one Value element per task whose Tag is set, with WBS
    ''' code, name and the Tag as Cost. Then it writes one WorkTime element per day of every task,
    ''' with that day's third-interval hours as OverTime, or 0 when the day has fewer than three
    ''' intervals. Anything else in Notes is replaced, and on error Notes keeps its old text.
    ''' </summary>
    Private Sub WriteFixedCost(ByRef tmpProject As Project)
        Dim xmlDoc As XmlDocument
        Dim i As Integer
        Dim ValueArray, WorkTimeArray, BaseNode As XmlNode
        Dim xmlNodeList, xmlNodeList1 As XmlNodeList
        xmlDoc = CreateXmlDocument()
        Try
            xmlDoc.LoadXml("<OtherCost> </OtherCost>")
            BaseNode = xmlDoc.SelectSingleNode("/OtherCost")
            xmlNodeList = xmlDoc.SelectNodes("/OtherCost/Value")
            If xmlNodeList.Count > 0 Then
                xmlDoc.DocumentElement.RemoveChild(xmlNodeList.Item(0))
            End If
            xmlNodeList1 = xmlDoc.SelectNodes("/OtherCost/WorkTime")
            If xmlNodeList1.Count > 0 Then
                xmlDoc.DocumentElement.RemoveChild(xmlNodeList1.Item(0))
            End If

            For i = 0 To tmpProject.Tasks.Count - 1
                If Not tmpProject.Tasks(i).Tag Is Nothing Then
                    ValueArray = xmlDoc.CreateElement("Value")
                    CreateAttribute(ValueArray, "WbsCode", tmpProject.Tasks(i).WbsCode)
                    CreateAttribute(ValueArray, "TaskName", tmpProject.Tasks(i).Name)
                    CreateAttribute(ValueArray, "Cost", tmpProject.Tasks(i).Tag)
                    BaseNode.AppendChild(ValueArray)
                End If
            Next

            Dim d As DateSchedule
            For i = 0 To tmpProject.Tasks.Count - 1
                For Each d In tmpProject.Tasks(i).WorkTime
                    WorkTimeArray = xmlDoc.CreateElement("WorkTime")
                    CreateAttribute(WorkTimeArray, "WbsCode", tmpProject.Tasks(i).WbsCode)
                    CreateAttribute(WorkTimeArray, "TaskName", tmpProject.Tasks(i).Name)
                    ' Dates are stored with Date.ToString, and LoadWorkTime matches them as text
                    ' through the same call, so both must run under the same culture.
                    CreateAttribute(WorkTimeArray, "WorkDate", d.Date.ToString)
                    If d.TimeIntervalCollection.Count = 3 Then
                        CreateAttribute(WorkTimeArray, "OverTime", d.TimeIntervalCollection(2).Duration.ToString)
                    Else
                        CreateAttribute(WorkTimeArray, "OverTime", "0")
                    End If
                    BaseNode.AppendChild(WorkTimeArray)
                Next
            Next

            tmpProject.Notes = xmlDoc.InnerXml
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Applies each WorkTime entry in Notes whose WBS code equals tmpTask's to the day with the
    ''' same date text. That day ends with three intervals, the third holding the saved overtime; a
    ''' second call only overwrites the third interval. Entries are matched by WBS code only, never
    ''' by name. Any error, such as a non-numeric OverTime, is reported and stops the remaining
    ''' entries.
    ''' </summary>
    Private Sub LoadWorkTime(ByRef tmpProject As Project, ByRef tmpTask As Task)
        Dim xmlDoc, xmlDocTmp As XmlDocument
        Dim i As Integer
        Dim xmlNodeList As XmlNodeList
        Dim TaskName(), WbsCode(), OverTime(), WorkDate() As String

        Dim d As DateSchedule
        Dim dOverTime As Double
        Try
            xmlDocTmp = CreateXmlDocument()
            xmlDoc = CreateXmlDocument()
            Try
                ' Or evaluates both sides, so a Nothing Notes still reaches ToString and throws;
                ' the catch turns that into an empty Notes and returns.
                If (tmpProject.Notes Is Nothing) Or (tmpProject.Notes.ToString = "") Then Exit Sub
            Catch ex As Exception
                tmpProject.Notes = ""
                Exit Sub
            End Try

            xmlDoc.LoadXml(tmpProject.Notes)
            xmlNodeList = xmlDoc.SelectNodes("/OtherCost/WorkTime")
            If xmlNodeList.Count > 0 Then
                TaskName = GetAttributeArray(xmlNodeList, "TaskName")
                WbsCode = GetAttributeArray(xmlNodeList, "WbsCode")
                WorkDate = GetAttributeArray(xmlNodeList, "WorkDate")
                OverTime = GetAttributeArray(xmlNodeList, "OverTime")
                For i = 0 To xmlNodeList.Count - 1
                    If WbsCode(i) = tmpTask.WbsCode Then
                        For Each d In tmpTask.WorkTime
                            If WorkDate(i) = d.Date.ToString Then
                                dOverTime = Convert.ToDouble(OverTime(i))
                                ' A one-interval day is padded with a zero-hour interval built
                                ' with 13 before the overtime is added with 18, keeping overtime
                                ' at index 2 as the reload and the edit handler expect.
                                Select Case d.TimeIntervalCollection.Count
                                    Case 1
                                        d.TimeIntervalCollection.Add(New TimeInterval(13, 0))
                                        d.TimeIntervalCollection.Add(New TimeInterval(18, dOverTime))
                                    Case 2
                                        d.TimeIntervalCollection.Add(New TimeInterval(18, dOverTime))
                                    Case 3
                                        d.TimeIntervalCollection(2).Duration = dOverTime
                                End Select
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Save and clear both make the same MaintainBaseline call with no argument, so nothing passed
    ''' from these handlers tells them apart.
    ''' </summary>
    Private Sub SaveBaselineToolStripMenuItem_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles SaveBaselineToolStripMenuItem.Click
        MaintainBaseline()
    End Sub
    Private Sub ClearBaselineToolStripMenuItem_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles ClearBaselineToolStripMenuItem.Click
        MaintainBaseline()
    End Sub
    ''' <summary>
    ''' Opens another project's chart file into ProjectTmp and appends a task to Project1 named
    ''' after it, spanning its start and finish. It moves that task out to the top level, copies
    ''' details through AddSummary when bDetails is set, and empties ProjectTmp for the next call.
    ''' The ByRef arguments are only read.
    ''' </summary>
    Public Function AddSubProject(ByRef szProject As String, ByRef bDetails As Boolean) As Boolean
        Dim bResult As Boolean
        Dim nLevel, k, nPos, nDot As Integer
        Dim szFile, szPath As String
        Dim tsk As Task
        Dim szWbs As String
        Try
            bResult = False
            szPath = szDocPath
            ' The document path is cut before the first occurrence of szProjectID. Example: with
            ' szDocPath root\P7\x and szProjectID P7, szPath is root\, and project S is read from
            ' root\S\S_chart.xml.
            nPos = szDocPath.IndexOf(szProjectID)
            If nPos <> -1 Then
                szPath = szPath.Substring(0, nPos)
            End If
            szFile = szPath.Trim & szProject & "\" & szProject & "_chart.xml"
            ProjectTmp.Open(szFile, False)
            tsk = New Task
            tsk.Name = szProject
            tsk.Start = ProjectTmp.Project.Start
            tsk.Finish = ProjectTmp.Project.Finish
            Project1.Project.Tasks.Add(tsk)
            ' The task just appended is the last in the list, so its WBS code is read from there.
            szWbs = Project1.Project.Tasks(Project1.Project.Tasks.Count - 1).WbsCode
            nDot = 1
            ' Counts the dots in the WBS code, one per nesting level: 2.3.1 gives 2. The loop also
            ' stops if a dot is the first character.
            Do While nDot > 0
                nDot = szWbs.IndexOf(".")
                If nDot <= 0 Then Exit Do
                nLevel = nLevel + 1
                szWbs = szWbs.Substring(nDot + 1, szWbs.Length - nDot - 1)
            Loop
            If nLevel > 0 Then
                ' DecreaseIndent runs once per counted level to bring the new task out to the top
                ' level.
                For k = 1 To nLevel
                    Project1.Project.Tasks(Project1.Project.Tasks.Count - 1).DecreaseIndent()
                Next
            End If
            If bDetails Then
                AddSummary(ProjectTmp, Project1)
            End If
            ' Clearing ProjectTmp's tasks and cache leaves it empty for the next sub-project.
            ProjectTmp.Project.Tasks.Clear()
            ProjectTmp.Project.ClearCache()
            ' True once the sub-project is in; an error leaves False.
            bResult = True
            AddSubProject = bResult
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
End Class
