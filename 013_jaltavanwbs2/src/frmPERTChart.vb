' Builds one project's task tree four times and shows it in four read-only ProjectView controls,
' each with durations taken from its own array. On load, initial locks down each view, then LoadPV
' reads the project start date from a summary XML file and the tasks from a WBS XML file. Both
' files are found under szDocPath and named after szProjectID. The caller must fill szDocPath,
' szProjectID, nTotal, szTaskNo and the four duration arrays before the form loads. The menu
' handlers change the timeline scale of all four views together, and caught exceptions are passed
' to SendPCInfo.
#Region " Imports Directives "

Imports System
Imports System.Globalization
Imports System.Resources
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports DlhSoft.ProjectManagement.ControlLibrary
Imports DlhSoft.ProjectManagement.Framework
Imports System.IO
Imports System.Xml

#End Region

#Region " frmPERTChart class "

Public Class frmPERTChart
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public bConnected As Boolean = False
    Public szDocPath As String
    Public szProjectID As String
    Public nTotal As Integer

    ''' <summary>
    ''' These initializers run while nTotal is still 0, so each array starts with one element.
    ''' LoadPV reads indexes 0 to nTotal - 1, so the arrays must be at least that long by the time
    ''' the form loads.
    ''' </summary>
    Public szDuration(nTotal) As String
    Public szPDuration(nTotal) As String
    Public szEDuration(nTotal) As String
    Public szODuration(nTotal) As String
    Public szTaskNo(nTotal) As String

    Public culture1 As CultureInfo
    Public res As ResourceManager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Help Functions "

    ''' <summary>
    ''' Turns off dragging, editing and several toolbar buttons so the view only displays the
    ''' project that LoadPV builds.
    ''' </summary>
    Private Sub initial(ByRef Project1 As ProjectView)
        Try
            Project1.AllowGanttChartTaskDrag = False
            Project1.AllowEdit = False
            Project1.AllowEditForm = False
            Project1.UseDataGridViewColumnHeaderContextMenu = True
            Project1.UseDataGridViewRowHeaderContextMenu = True

            Project1.SplitRemainingWorkToolStripButtonVisible = False
            Project1.EditPanelToolStripButtonsVisible = False
            Project1.LevelResourcesToolStripButtonVisible = False
            Project1.FindToolStripButtonVisible = False
            Project1.PrintToolStripButtonVisible = False
        Catch ex As Exception : SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every view is configured before any is loaded, and each is built from the same files, so
    ''' only the durations differ between them.
    ''' </summary>
    Private Sub frmPERTChart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initial(pvPessimistic)
        initial(pvWA)
        initial(pvExpected)
        initial(pvOptimistic)

        LoadPV(pvPessimistic, szPDuration)
        LoadPV(pvWA, szDuration)
        LoadPV(pvExpected, szEDuration)
        LoadPV(pvOptimistic, szODuration)
    End Sub

    ''' <summary>
    ''' Builds a new Project from the two XML files and attaches it to Project1. Tasks are named and
    ''' ordered from the WBS nodes, timed from szDur by matching szTaskNo, indented by task-number
    ''' depth, and linked to the task named in AfterTask.
    ''' </summary>
    Private Sub LoadPV(ByRef Project1 As ProjectView, ByVal szDur() As String)
        Try
            Dim xmlDoc1 As XmlDocument
            Dim i, j, nCount, n, m, nDot, nPlace As Integer
            Dim nodeList1 As XmlNodeList
            Dim PV1 As Project
            Dim szProjectInfo() As String
            Dim szTaskNumber As String
            Dim garray1, garray2, Str3 As String()
            Dim szThisTask As String
            Dim tempStr1, Str2 As String
            Dim szSummaryFile, szXmlFile As Object
            Dim Task1() As Task
            Dim Resource1 As Resource
            Dim szNewResource As String
            Dim bFound As Boolean

            xmlDoc1 = XmlHelper.CreateXmlDocument
            ReDim szProjectInfo(1)
            PV1 = New Project(szProjectID)
            ' Task numbers, names, people and predecessors are all cut out of the node markup
            ' below, not read through the XML API.
            szXmlFile = szDocPath.Trim + "\" + szProjectID + "_wbs.xml"

            szSummaryFile = szDocPath.Trim + "\" + szProjectID + "_summary.xml"
            ' If the summary file is missing, the user sees a message and Project1 keeps whatever
            ' project it had.
            If System.IO.File.Exists(szSummaryFile) Then

                xmlDoc1.Load(szSummaryFile)
                nodeList1 = xmlDoc1.SelectNodes("/ProjectRoot/ProjectTable")
                szProjectInfo = XmlHelper.GetAttributeArray(nodeList1, "ExpectedStartDate")
            Else
                MessageBox.Show(res.GetString("SummaryNotFound", culture1))
                Exit Sub
            End If
            ' Only the first ExpectedStartDate is used, and it is parsed with the current culture.
            PV1.Start = Convert.ToDateTime(szProjectInfo(0))

            xmlDoc1.Load(szXmlFile)
            nodeList1 = xmlDoc1.SelectNodes("/NetronLightGraph/Node")
            ReDim Task1(nodeList1.Count - 1)
            ReDim garray1(nodeList1.Count - 1)
            ReDim garray2(nodeList1.Count - 1)
            ReDim Str3(nodeList1.Count - 1)
            ' Node 0 is skipped, so nodeList1.Count - 1 tasks are built and the last slot of each
            ' array stays Nothing.
            For i = 1 To nodeList1.Count - 1
                tempStr1 = nodeList1.Item(i).OuterXml
                nPlace = tempStr1.IndexOf("Expanded")
                ' Skips the eight letters of "Expanded" plus two more characters, so the captured
                ' value begins after them.
                tempStr1 = tempStr1.Substring(nPlace + 10)
                nDot = tempStr1.IndexOf("</Data>")
                Str3(i - 1) = tempStr1.Substring(0, nDot)

                nPlace = tempStr1.IndexOf("Note")
                tempStr1 = tempStr1.Substring(nPlace + 5)
                nDot = tempStr1.IndexOf("</Data>")
                garray2(i - 1) = kpmslib.RetrieveXMLString("TaskNo", tempStr1, "[", "]")
                ' Each entry starts with its task number.
                garray1(i - 1) = garray2(i - 1) + "                " + tempStr1.Substring(0, nDot)

                nPlace = tempStr1.IndexOf("Expanded")
                tempStr1 = tempStr1.Substring(nPlace + 10)
                nDot = tempStr1.IndexOf("</Data>")
                Str3(i - 1) = garray2(i - 1) + "-" + Str3(i - 1)
            Next
            ' garray1 and Str3 are sorted by the task numbers, so all three stay aligned. Each part
            ' of a task number is padded to nine digits, so "1.2" comes before "1.10".
            Dim szSortKey() As String = Array.ConvertAll(garray2, Function(s) If(s Is Nothing, s, String.Join(".", s.Split("."c).Select(Function(p) p.PadLeft(9, "0"c)))))
            ' Array.Sort reorders the keys as well, so a fresh copy is used for each sort until
            ' the last one. Null sorts first, so the empty last slot moves to index 0. With 3
            ' nodes, entries fill 0 and 1 before sorting, then sit at 1 and 2, which is why later
            ' loops read garray1(i) but write Task1(i - 1).
            Array.Sort(CType(szSortKey.Clone(), String()), garray1)
            Array.Sort(CType(szSortKey.Clone(), String()), Str3)
            Array.Sort(szSortKey, garray2)

            For i = 1 To nodeList1.Count - 1
                ' Tasks are added in sorted order, so PV1.Tasks(i - 1) is the same task as Task1(i
                ' - 1).
                Task1(i - 1) = New Task(RetrieveXMLString("TaskDescription", garray1(i), "[", "]"))
                PV1.Tasks.Add(Task1(i - 1))

                szThisTask = RetrieveXMLString("TaskNo", garray1(i), "[", "]")
                ' If no szTaskNo entry matches, the task keeps its default duration.
                For n = 0 To nTotal - 1
                    If szThisTask = szTaskNo(n) Then
                        Task1(i - 1).Duration = szDur(n)
                        Exit For
                    End If
                Next

                Task1(i - 1).Estimation = True

                Str2 = RetrieveXMLString("PersonAssigned", garray1(i), "[", "]")
                ' A task with no person gets one assignment to an UnknownResource.
                If Str2 = "" Then
                    Task1(i - 1).Assignments.Add(New Assignment(New UnknownResource))
                Else
                    szNewResource = ""
                    nDot = 1
                    nCount = 0
                    ' Splits "A,B,C" on commas without trimming, so "A, B" yields " B".
                    ' Resources are shared by name across the project. When bFound is True, j
                    ' still holds the index of the match.
                    Do While (nDot > 0)
                        ' A comma at position 0 gives 0, which the test below treats as no comma,
                        ' so ",A" becomes a single resource named ",A".
                        nDot = Str2.IndexOf(",")
                        If nDot > 0 Then
                            szNewResource = Str2.Substring(0, nDot)
                            bFound = False
                            For j = 0 To PV1.Resources.Count - 1
                                If PV1.Resources(j).Name = szNewResource Then
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            If bFound Then
                                Task1(i - 1).Assignments.Add(New Assignment(PV1.Resources(j)))
                            Else

                                Resource1 = New Resource(szNewResource)
                                PV1.Resources.Add(Resource1)
                                Task1(i - 1).Assignments.Add(New Assignment(Resource1))
                            End If
                            nCount = nCount + 1
                            Str2 = Str2.Substring(nDot + 1, Str2.Length - nDot - 1)
                        Else
                            ' A trailing comma, as in "A,", leaves an empty remainder, which ends
                            ' the loop without adding a resource.
                            If Str2 = "" Then
                                Exit Do
                            End If
                            szNewResource = Str2.Substring(0, Str2.Length)
                            bFound = False
                            For j = 0 To PV1.Resources.Count - 1
                                If PV1.Resources(j).Name = szNewResource Then
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            If bFound Then
                                Task1(i - 1).Assignments.Add(New Assignment(PV1.Resources(j)))
                            Else
                                Resource1 = New Resource(szNewResource)
                                PV1.Resources.Add(Resource1)
                                Task1(i - 1).Assignments.Add(New Assignment(Resource1))
                            End If
                            Exit Do
                        End If
                    Loop

                End If
            Next
            ' The project is attached before indenting and linking, so those changes are made on
            ' the project the view shows.
            Project1.Project = PV1
            i = 1
            For i = 1 To nodeList1.Count - 1
                szTaskNumber = garray2(i)
                nDot = 1
                nCount = 0
                ' Counts the dots in the task number, for example "1.2.3" has two dots, so the
                ' task is indented twice.
                Do While (nDot > 0)
                    nDot = szTaskNumber.IndexOf(".")
                    If nDot > 0 Then
                        nCount = nCount + 1
                        szTaskNumber = szTaskNumber.Substring(nDot + 1, szTaskNumber.Length - nDot - 1)
                    Else
                        Exit Do
                    End If
                Loop
                If nCount > 0 Then
                    For n = 1 To nCount
                        PV1.Tasks(i - 1).IncreaseIndent()
                    Next
                End If
                ' The first sorted task is never given a predecessor.
                If i > 1 Then
                    szTaskNumber = RetrieveXMLString("AfterTask", garray1(i), "[", "]")

                    For m = 1 To nodeList1.Count - 1

                        If garray2(m) = szTaskNumber Then

                            ' Strips the "taskno-" prefix added during parsing. Later passes find
                            ' no "-", so IndexOf gives -1 and the whole value is kept.
                            Str3(m) = Str3(m).Substring(Str3(m).IndexOf("-") + 1)
                            ' A dependency is added only when the matched predecessor's Expanded
                            ' value is "False".
                            If Str3(m) = "False" Then
                                Task1(i - 1).Dependencies.Add(New Dependency(Task1(m - 1)))
                            End If
                        End If
                    Next
                End If
            Next

            ' Puts the view's current date one day before the project start.
            Project1.CurrentDate = PV1.Start.AddDays(-1)
        Catch ex As Exception : SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each scale handler sets all four views, so their timelines stay comparable.
    ''' </summary>
    Private Sub mnuWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeek.Click
        ' Display by week
        pvPessimistic.ScaleType = ScaleType.EveryWeek
        pvOptimistic.ScaleType = ScaleType.EveryWeek
        pvWA.ScaleType = ScaleType.EveryWeek
        pvExpected.ScaleType = ScaleType.EveryWeek


    End Sub

    Private Sub mnuMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonth.Click
        ' Display by month
        pvPessimistic.ScaleType = ScaleType.EveryMonth
        pvOptimistic.ScaleType = ScaleType.EveryMonth
        pvWA.ScaleType = ScaleType.EveryMonth
        pvExpected.ScaleType = ScaleType.EveryMonth

    End Sub

    ''' <summary>
    ''' Display by quarter.
    ''' </summary>
    Private Sub mnuQuarter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuarter.Click
        pvPessimistic.ScaleType = ScaleType.EveryQuarter
        pvOptimistic.ScaleType = ScaleType.EveryQuarter
        pvWA.ScaleType = ScaleType.EveryQuarter
        pvExpected.ScaleType = ScaleType.EveryQuarter
    End Sub

    ''' <summary>
    ''' Display by year.
    ''' </summary>
    Private Sub mnuYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuYear.Click
        pvPessimistic.ScaleType = ScaleType.EveryYear
        pvOptimistic.ScaleType = ScaleType.EveryYear
        pvWA.ScaleType = ScaleType.EveryYear
        pvExpected.ScaleType = ScaleType.EveryYear

    End Sub
#End Region

End Class
#End Region
