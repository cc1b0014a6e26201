' Edits a project's lessons-learned data in two XML files: a FlexCell grid saved as the project ID
' plus "_lesson.xml", and a closure form (text boxes, a close-project check box and five rating
' groups of five buttons each) saved as the ID plus "_lesson2.xml". The host sets the public
' fields, then calls init, which fills the controls from szDocPath when blRefresh is True.
' SaveData writes both files; offline it stops there, and online it zips them, may lock the record
' through kpmslib, and starts a chunked upload that Timer1_Tick polls until it ends. The toolstrip
' previews the grid or builds a PDF, and can reload the data from a chosen file or from the
' server.
Imports System.IO
Imports System.Xml
Imports System.Net

Imports jaltavan.Compress
Imports jaltavan.UploadFile

Public Class uctlprojectlesson
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Passed to every kpmslib.SendPCInfo call, which is how each caught exception in this control
    ''' is reported.
    ''' </summary>
    Public bConnected As Boolean = False
    ''' <summary>
    ''' szDocPath is trimmed and joined with "\" to build local paths. szHttpPath has "Uploads/" and
    ''' "UploadFile.asmx" appended with no separator, so it is expected to end with one. Only the
    ''' exact text "Offline" in szCurrentMode selects offline behaviour.
    ''' </summary>
    Public szProjectID, szProjectName, szDocPath, szLoginID, szCurrentMode, szHttpPath As String
    Public culture1 As System.Globalization.CultureInfo
    Public res As System.Resources.ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Holds five elements, indexes 0 to 4. Only index 3 is read: "1" lets SaveData create the
    ''' lesson files online when no local grid file exists yet.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' Gates every load and reset in init. When it is False, init only sets the Download button's
    ''' state.
    ''' </summary>
    Public blRefresh As Boolean

    ''' <summary>
    ''' Created anew by each online save. Timer1_Tick reads its State, so Timer1 is enabled only
    ''' after ws has been assigned.
    ''' </summary>
    Dim ws As BufferedUpload
    ''' <summary>
    ''' Appended to szProjectID to form file names. For example, project "P7" gives "P7_lesson.xml"
    ''' for the grid and "P7_lesson2.xml" for the closure form.
    ''' </summary>
    Dim szExtension As String = "_lesson.xml"
    Dim szExtension2 As String = "_lesson2.xml"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub uctlprojectlesson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Keeps the grid 50 pixels smaller than the control in each direction, so an 800 by 600
    ''' control gives a 750 by 550 grid.
    ''' </summary>
    Private Sub uctlprojectlesson_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        gridLesson.Width = Me.Width - 50
        gridLesson.Height = Me.Height - 50
    End Sub

    Private Sub mnuAddrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridLesson.Selection.InsertRows()
    End Sub
    Private Sub mnuDeleterow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridLesson.Selection.DeleteByRow()
    End Sub
    ''' <summary>
    ''' Builds a document with a LessonRoot element holding a single LessonTable element. Every form
    ''' value is stored as an attribute of LessonTable, and the file at szFileName is overwritten on
    ''' save. LoadLesson reads the same attribute names back, so a rename must be made in both
    ''' methods. Errors are reported through SendPCInfo and are not passed to the caller.
    ''' </summary>
    Private Function WriteLesson(ByVal szFileName As String) As Boolean
        Dim doc As XmlDocument
        Dim lessonNode As XmlNode
        Dim pDocRoot As XmlNode

        Dim szResObjectives As String
        Dim szResOutputs As String
        Dim szResOutcomes As String
        Dim szResSchedule As String
        Dim szResBudget As String

        Try
            doc = XmlHelper.CreateXmlDocument()

            lessonNode = doc.CreateElement("LessonRoot")

            ' pDocRoot keeps the root element so the finished LessonTable can be appended to it
            ' once all attributes are set.
            pDocRoot = doc.AppendChild(lessonNode)
            '<type></type>
            lessonNode = doc.CreateElement("LessonTable")
            XmlHelper.CreateAttribute(lessonNode, "Reason", txtReason.Text)
            XmlHelper.CreateAttribute(lessonNode, "Highlight", txtHighlight.Text)
            XmlHelper.CreateAttribute(lessonNode, "Summary", txtSummary.Text)
            XmlHelper.CreateAttribute(lessonNode, "Objectives", txtObjectives.Text)
            XmlHelper.CreateAttribute(lessonNode, "Outcomes", txtOutcomes.Text)
            XmlHelper.CreateAttribute(lessonNode, "Outputs", txtOutputs.Text)
            XmlHelper.CreateAttribute(lessonNode, "Schedule", txtSchedule.Text)
            XmlHelper.CreateAttribute(lessonNode, "Budget", txtBudget.Text)
            XmlHelper.CreateAttribute(lessonNode, "Recommendations", txtRecommendations.Text)
            ' Stored as "1" or "0". LoadLesson treats only "1" as checked.
            XmlHelper.CreateAttribute(lessonNode, "CloseProject", IIf(chkCloseProject.Checked, "1", "0"))


            ' Each rating group is stored as the position of its checked button, from 1 for Poor
            ' to 5 for Excellence. When no button in a group is checked, CheckRadioButton returns
            ' Nothing.
            szResObjectives = CheckRadioButton(rbPoor_Obj, rbFair_Obj, rbGood_Obj, rbVGood_Obj, rbExcellence_Obj)
            szResOutputs = CheckRadioButton(rbPoor_OP, rbFair_OP, rbGood_OP, rbVGood_OP, rbExcellence_OP)
            szResOutcomes = CheckRadioButton(rbPoor_OC, rbFair_OC, rbGood_OC, rbVGood_OC, rbExcellence_OC)
            szResSchedule = CheckRadioButton(rbPoor_Sch, rbFair_Sch, rbGood_Sch, rbVGood_Sch, rbExcellence_Sch)
            szResBudget = CheckRadioButton(rbPoor_BD, rbFair_BD, rbGood_BD, rbVGood_BD, rbExcellence_BD)
            XmlHelper.CreateAttribute(lessonNode, "AgainstObjectives", szResObjectives)
            XmlHelper.CreateAttribute(lessonNode, "AgainstOutputs", szResOutputs)
            XmlHelper.CreateAttribute(lessonNode, "AgainstOutcomes", szResOutcomes)
            XmlHelper.CreateAttribute(lessonNode, "AgainstSchedule", szResSchedule)
            XmlHelper.CreateAttribute(lessonNode, "AgainstBudget", szResBudget)

            pDocRoot.AppendChild(lessonNode)
            doc.Save(szFileName)
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first LessonTable element, index 0 of each attribute array. A rating group
    ''' with no stored value is left with no button checked.
    ''' </summary>
    Private Function LoadLesson(ByVal szFileName As String) As Boolean
        Dim doc As XmlDocument
        Dim lessonNodes As XmlNodeList

        Dim szReason(1) As String
        Dim szHighlight(1) As String
        Dim szSummary(1) As String
        Dim szObjectives(1) As String
        Dim szOutputs(1) As String
        Dim szOutcomes(1) As String
        Dim szSchedule(1) As String
        Dim szBudget(1) As String
        Dim szRecommendations(1) As String
        Dim szCloseProject(1) As String

        Dim szMatchObj(1) As String
        Dim szMatchOutputs(1) As String
        Dim szMatchOutcomes(1) As String
        Dim szMatchSchedule(1) As String
        Dim szMatchBudget(1) As String

        Try
            doc = XmlHelper.CreateXmlDocument()
            ' A missing or malformed file throws here and jumps to the Catch, so every control
            ' keeps its current value.
            doc.Load(szFileName)

            ' This path must match the elements WriteLesson creates. If more than one LessonTable
            ' element exists, only the first is used below.
            lessonNodes = doc.SelectNodes("/LessonRoot/LessonTable")
            szReason = XmlHelper.GetAttributeArray(lessonNodes, "Reason")
            szHighlight = XmlHelper.GetAttributeArray(lessonNodes, "Highlight")
            szSummary = XmlHelper.GetAttributeArray(lessonNodes, "Summary")
            szObjectives = XmlHelper.GetAttributeArray(lessonNodes, "Objectives")
            szOutputs = XmlHelper.GetAttributeArray(lessonNodes, "Outputs")
            szOutcomes = XmlHelper.GetAttributeArray(lessonNodes, "Outcomes")
            szSchedule = XmlHelper.GetAttributeArray(lessonNodes, "Schedule")
            szBudget = XmlHelper.GetAttributeArray(lessonNodes, "Budget")
            szRecommendations = XmlHelper.GetAttributeArray(lessonNodes, "Recommendations")
            szCloseProject = XmlHelper.GetAttributeArray(lessonNodes, "CloseProject")

            ' Any stored value other than "1", including a missing attribute, unchecks the box.
            chkCloseProject.Checked = IIf(szCloseProject(0) = "1", True, False)
            txtReason.Text = szReason(0)
            txtHighlight.Text = szHighlight(0)
            txtSummary.Text = szSummary(0)
            txtObjectives.Text = szObjectives(0)
            txtOutputs.Text = szOutputs(0)
            txtOutcomes.Text = szOutcomes(0)
            txtSchedule.Text = szSchedule(0)
            txtBudget.Text = szBudget(0)
            txtRecommendations.Text = szRecommendations(0)

            ReDim szMatchObj(1)
            ReDim szMatchOutputs(1)
            ReDim szMatchOutcomes(1)
            ReDim szMatchSchedule(1)
            ReDim szMatchBudget(1)

            szMatchObj = XmlHelper.GetAttributeArray(lessonNodes, "AgainstObjectives")
            szMatchOutputs = XmlHelper.GetAttributeArray(lessonNodes, "AgainstOutputs")
            szMatchOutcomes = XmlHelper.GetAttributeArray(lessonNodes, "AgainstOutcomes")
            szMatchSchedule = XmlHelper.GetAttributeArray(lessonNodes, "AgainstSchedule")
            szMatchBudget = XmlHelper.GetAttributeArray(lessonNodes, "AgainstBudget")

            ' Converts the stored position back into a checked button. For example, "3" checks the
            ' Good button of the objectives group.
            SelectRadioButton(rbPoor_Obj, rbFair_Obj, rbGood_Obj, rbVGood_Obj, rbExcellence_Obj, szMatchObj(0))
            SelectRadioButton(rbPoor_OP, rbFair_OP, rbGood_OP, rbVGood_OP, rbExcellence_OP, szMatchOutputs(0))
            SelectRadioButton(rbPoor_OC, rbFair_OC, rbGood_OC, rbVGood_OC, rbExcellence_OC, szMatchOutcomes(0))
            SelectRadioButton(rbPoor_Sch, rbFair_Sch, rbGood_Sch, rbVGood_Sch, rbExcellence_Sch, szMatchSchedule(0))
            SelectRadioButton(rbPoor_BD, rbFair_BD, rbGood_BD, rbVGood_BD, rbExcellence_BD, szMatchBudget(0))

        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Returns the position (1 to 5) of the checked button in the group. The tests run in order and
    ''' each match overwrites the last, so if several buttons were checked the highest position
    ''' wins. The Integer converts to the String "1" to "5". With none checked the function returns
    ''' Nothing. For example, only rbVGood_OP checked gives "4".
    ''' </summary>
    Private Function CheckRadioButton(ByVal rbObj As jaltavan.SkinControls.SkinRadioButton, _
                                      ByVal rbObj2 As jaltavan.SkinControls.SkinRadioButton, _
                                      ByVal rbObj3 As jaltavan.SkinControls.SkinRadioButton, _
                                      ByVal rbObj4 As jaltavan.SkinControls.SkinRadioButton, _
                                      ByVal rbObj5 As jaltavan.SkinControls.SkinRadioButton _
                                    ) As String
        Try
            If rbObj.Checked Then
                CheckRadioButton = 1
            End If
            If rbObj2.Checked Then
                CheckRadioButton = 2
            End If
            If rbObj3.Checked Then
                CheckRadioButton = 3
            End If
            If rbObj4.Checked Then
                CheckRadioButton = 4
            End If
            If rbObj5.Checked Then
                CheckRadioButton = 5
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Clears the five buttons, then checks the one whose position matches szChoice. Nothing or ""
    ''' leaves them clear. Text that is not a number is reported and returns False. A number outside
    ''' 1 to 5 checks none but still returns True.
    ''' </summary>
    Private Function SelectRadioButton(ByVal rbObj As jaltavan.SkinControls.SkinRadioButton, _
                                       ByVal rbObj2 As jaltavan.SkinControls.SkinRadioButton, _
                                       ByVal rbObj3 As jaltavan.SkinControls.SkinRadioButton, _
                                       ByVal rbObj4 As jaltavan.SkinControls.SkinRadioButton, _
                                       ByVal rbObj5 As jaltavan.SkinControls.SkinRadioButton, _
                                       ByVal szChoice As String _
                                                                ) As Boolean
        ' Clearing first means a rating from a previously shown project never survives a load of
        ' empty or unknown data.
        rbObj.Checked = False
        rbObj2.Checked = False
        rbObj3.Checked = False
        rbObj4.Checked = False
        rbObj5.Checked = False
        ' In VB a Nothing string compares equal to "", and Or evaluates both sides without
        ' throwing, so both empty cases exit here with the default return of False.
        If szChoice Is Nothing Or szChoice = "" Then
            Exit Function
        End If

        Try
            ' "abc" throws FormatException and is caught below. "7" matches no Case, so every
            ' button stays clear.
            Select Case Convert.ToInt32(szChoice)
                Case 1
                    rbObj.Checked = True
                Case 2
                    rbObj2.Checked = True
                Case 3
                    rbObj3.Checked = True
                Case 4
                    rbObj4.Checked = True
                Case 5
                    rbObj5.Checked = True
            End Select
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Runs on each timer tick while an upload started by SaveData is in progress. Once the state
    ''' is Sucess or Failure, the timer is switched off so this block runs once per upload. Then the
    ''' zip is uncompressed at szHttpPath, both XML files are copied with mode 2, the record is
    ''' unlocked with "0", and the result is shown. This tail runs on Failure as well.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim szNewFilename, szNewFilename2, szZipFile As String
        Dim bRet As Boolean
        Dim szErrMsg As String = Nothing
        Dim szLockMsg As String = Nothing

        If ws.State = UploadState.Sucess Or ws.State = UploadState.Failure Then
            Timer1.Enabled = False

            szNewFilename = szProjectID & szExtension
            szNewFilename2 = szProjectID & szExtension2

            szZipFile = szProjectID & "_Lesson.zip"

            Try
                ' Both copies are skipped if uncompressing fails. Each failed copy shows its own
                ' message from szErrMsg.
                If kpmslib.UnCompressFile(szHttpPath, szZipFile, szErrMsg) Then
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szNewFilename, szErrMsg) Then
                        MessageBox.Show(szErrMsg)
                    End If
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szNewFilename2, szErrMsg) Then
                        MessageBox.Show(szErrMsg)
                    End If
                End If
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try

            ' Restores the cursor SaveData set to WaitCursor. The unlock below runs even when the
            ' unpacking above failed or threw.
            Cursor.Current = Cursors.Default
            bRet = kpmslib.LockRecord("lesson", "0", szHttpPath, szProjectID, szLockMsg)
            ' The Success or Failure message appears only when the unlock call reports success.
            If bRet Then
                MessageBox.Show(IIf(ws.State = UploadState.Sucess, "Success", "Failure"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless blRefresh is True. Both modes load the same files; offline only disables
    ''' Download. Missing files reset the grid through initcontrol and blank the text fields. Rating
    ''' buttons are cleared first, so a project without a closure file shows none checked.
    ''' </summary>
    Public Sub init()
        Try
            ' Offline mode disables the Download button no matter what blRefresh is.
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            If blRefresh Then
                SelectRadioButton(rbPoor_Obj, rbFair_Obj, rbGood_Obj, rbVGood_Obj, rbExcellence_Obj, "")
                SelectRadioButton(rbPoor_OP, rbFair_OP, rbGood_OP, rbVGood_OP, rbExcellence_OP, "")
                SelectRadioButton(rbPoor_OC, rbFair_OC, rbGood_OC, rbVGood_OC, rbExcellence_OC, "")
                SelectRadioButton(rbPoor_Sch, rbFair_Sch, rbGood_Sch, rbVGood_Sch, rbExcellence_Sch, "")
                SelectRadioButton(rbPoor_BD, rbFair_BD, rbGood_BD, rbVGood_BD, rbExcellence_BD, "")
            End If
            If szCurrentMode = "Offline" Then
                ' Local path example: szDocPath "Docs " and project "P7" give
                ' "Docs\P7_lesson.xml", because the trailing space is trimmed.
                If (File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension) And blRefresh) Then
                    gridLesson.LoadFromXML(szDocPath.Trim & "\" & szProjectID & szExtension)
                ElseIf blRefresh Then
                    ' No grid file exists, so the grid is rebuilt as an empty default table.
                    initcontrol()
                End If

                If (File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension2) And blRefresh) Then
                    LoadLesson(szDocPath.Trim & "\" & szProjectID & szExtension2)
                ElseIf blRefresh Then
                    ' The rating groups were already cleared above, so only the check box and text
                    ' fields need resetting here.
                    chkCloseProject.Checked = False
                    txtReason.Text = ""
                    txtHighlight.Text = ""
                    txtSummary.Text = ""
                    txtObjectives.Text = ""
                    txtOutputs.Text = ""
                    txtOutcomes.Text = ""
                    txtSchedule.Text = ""
                    txtBudget.Text = ""
                    txtRecommendations.Text = ""
                End If

            Else
                If (File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension) And blRefresh) Then
                    gridLesson.LoadFromXML(szDocPath.Trim & "\" & szProjectID & szExtension)
                ElseIf blRefresh Then
                    initcontrol()
                End If

                If (File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension2) And blRefresh) Then
                    LoadLesson(szDocPath.Trim & "\" & szProjectID & szExtension2)
                ElseIf blRefresh Then
                    chkCloseProject.Checked = False
                    txtReason.Text = ""
                    txtHighlight.Text = ""
                    txtSummary.Text = ""
                    txtObjectives.Text = ""
                    txtOutputs.Text = ""
                    txtOutcomes.Text = ""
                    txtSchedule.Text = ""
                    txtBudget.Text = ""
                    txtRecommendations.Text = ""
                End If
            End If

        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        gridLesson.Selection.InsertRows()
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        gridLesson.Selection.DeleteByRow()
    End Sub
    ''' <summary>
    ''' Resets the grid to 6 columns and 29 rows, where row 0 and column 0 are fixed headers. That
    ''' leaves 28 data rows and 5 data columns, labelled in row 0. Any exception is caught and
    ''' ignored without a report.
    ''' </summary>
    Private Sub initcontrol()
        Try
            With gridLesson
                .Cols = 6
                .Rows = 29

                ' The range is computed from the new Rows and Cols, so it spans cell (1,1) to
                ' (28,5) and unlocks and clears only the data cells.
                .Range(1, 1, (.Rows - 1), (.Cols - 1)).Locked = False
                .Range(1, 1, (.Rows - 1), (.Cols - 1)).ClearAll()

                .DisplayFocusRect = False
                .ExtendLastCol = True
                .AllowUserSort = True
                .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.ThreeD
                .DefaultFont = New System.Drawing.Font("Tahoma", 8.0!)
                .BorderStyle = FlexCell.BorderStyleEnum.Fixed3D

                .BackColorFixed = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(214, Byte), Integer))
                .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(230, Byte), Integer))
                .BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(214, Byte), Integer))
                .BackColor1 = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(247, Byte), Integer))
                .BackColor2 = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
                .CellBorderColorFixed = System.Drawing.Color.Black
                .GridColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(231, Byte), Integer))

                .Cell(0, 1).Text = "Activity No."
                .Cell(0, 2).Text = "Activitives"
                .Cell(0, 3).Text = "Description"
                .Cell(0, 4).Text = "How to improve"
                .Cell(0, 5).Text = "Remarks"

                .Column(1).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(2).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(3).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(4).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(5).CellType = FlexCell.CellTypeEnum.TextBox

                ' Only columns 1 to 3 have their sort indicator turned off. Columns 4 and 5 keep
                ' the grid default.
                .Column(1).UserSortIndicator = FlexCell.SortIndicatorEnum.None
                .Column(2).UserSortIndicator = FlexCell.SortIndicatorEnum.None
                .Column(3).UserSortIndicator = FlexCell.SortIndicatorEnum.None

                ' Widths are in pixels. ExtendLastCol stretches column 5 to fill any width left
                ' over.
                .Column(1).Width = 70
                .Column(2).Width = 150
                .Column(3).Width = 200
                .Column(4).Width = 200
                .Column(5).Width = 200
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the action by the clicked item's position in tsLesson: 0 Preview, 1 Retrieve, 2
    ''' Download. Reordering the toolstrip items therefore changes which action runs. Both file
    ''' paths are built from szDocPath and szProjectID before dispatch.
    ''' </summary>
    Private Sub tsLesson_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsLesson.ItemClicked
        Dim szLessonFile As String
        Dim index As Integer

        Dim szFilename As String
        Dim szFilelist(1) As String
        Dim szZipFile As String

        szLessonFile = szDocPath.Trim & "\" & szProjectID & szExtension
        szFilename = szDocPath.Trim & "\" & szProjectID & szExtension2
        szFilelist(0) = szLessonFile
        szFilelist(1) = szFilename

        szZipFile = szProjectID & "_Lesson.zip"

        index = tsLesson.Items.IndexOf(e.ClickedItem)

        Dim szUrl As String
        Dim szNewFilePath As String = Nothing
        Select Case index
        Case 0  'Preview
            ' Tab 1 shows a print preview of the grid with fixed rows, fixed columns and grid
            ' lines. Any other tab builds the closure PDF instead.
            If Me.tabSummary.SelectedIndex = 1 Then
                Me.gridLesson.PageSetup.PrintFixedRow = True
                Me.gridLesson.PageSetup.PrintFixedColumn = True
                Me.gridLesson.PageSetup.PrintGridLines = True
                Me.gridLesson.PrintPreview()
            Else
                PrintLesson()
            End If

        Case 1  'Retrieve
                OpenFileDialog1.Filter = "(*_lesson.xml)|*_lesson.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    szLessonFile = OpenFileDialog1.FileName
                    If File.Exists(szLessonFile) Then
                        gridLesson.LoadFromXML(szLessonFile)
                        ' The grid comes from the chosen file, but the closure form always loads
                        ' the project's own "_lesson2.xml" in szDocPath, whichever grid file was
                        ' picked.
                        LoadLesson(szFilename)
                    Else
                        MessageBox.Show(res.GetString("CharterFileNotExist", culture1))
                    End If
                Else
                    Exit Sub
                End If
        Case 2  'Download
                Try
                    Dim myWebClient As New WebClient()

                    ' For each file, mode 4 is called with the server file name. On success, its
                    ' last argument returns the name to fetch under "Uploads/". On failure, it
                    ' returns the message shown. After the download, mode 5 is called with the
                    ' returned name.
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension, szNewFilePath) Then
                        MessageBox.Show(szNewFilePath)
                        ' Exit Select also skips the reload below, so a refusal leaves the
                        ' controls unchanged.
                        Exit Select
                    End If
                    szUrl = szHttpPath & "Uploads/" & szNewFilePath
                    ' Overwrites the local grid file in szDocPath with the server copy.
                    myWebClient.DownloadFile(szUrl, szLessonFile)
                    kpmslib.CopyFileToFolder(szHttpPath, 5, szNewFilePath, szNewFilePath)

                    If Not kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension2, szNewFilePath) Then
                        MessageBox.Show(szNewFilePath)
                        Exit Select
                    End If
                    szUrl = szHttpPath & "Uploads/" & szNewFilePath
                    myWebClient.DownloadFile(szUrl, szFilename)
                    kpmslib.CopyFileToFolder(szHttpPath, 5, szNewFilePath, szNewFilePath)
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
                ' Also runs after an exception is caught above. It reloads whatever local files
                ' exist at that point.
                If File.Exists(szLessonFile) Then
                    gridLesson.LoadFromXML(szLessonFile)
                    LoadLesson(szFilename)
                Else
                    MessageBox.Show(res.GetString("CharterFileNotExist", culture1))
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Takes one of three paths. Offline, it writes both local files and stops. Online with an
    ''' existing local grid file, it writes both files, zips them, locks the record with "1", and
    ''' uploads. Online with no local file, it requires szAccessRights(3) = "1" and then writes,
    ''' zips and uploads without taking a lock. Each upload finishes in Timer1_Tick.
    ''' </summary>
    Public Function SaveData() As Object
        Dim szLessonFile As String
        Dim szFilename As String
        Dim szFilelist(1) As String
        Dim szZipFile As String
        Dim bRet As Boolean
        Dim szErrMsg As String = Nothing

        szLessonFile = szDocPath.Trim & "\" & szProjectID & szExtension
        szFilename = szDocPath.Trim & "\" & szProjectID & szExtension2
        szFilelist(0) = szLessonFile
        szFilelist(1) = szFilename
        szZipFile = szProjectID & "_Lesson.zip"
        Try
            If szCurrentMode = "Offline" Then
                ' bRet holds only the grid export result here. The WriteLesson call's outcome is
                ' not checked.
                bRet = gridLesson.ExportToXML(szLessonFile)
                WriteLesson(szFilename)

            Else
                If File.Exists(szLessonFile) Then
                    bRet = gridLesson.ExportToXML(szLessonFile)
                    WriteLesson(szFilename)
                    Try
                        Dim content As Byte() = CompressionHelper.CompressFiles(szFilelist)
                        'write out compressed file
                        Dim fss As New System.IO.FileStream(szZipFile, System.IO.FileMode.Create)
                        fss.Write(content, 0, content.Length)
                        fss.Close()

                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                    Try

                        ' The lock is taken with "1" before uploading and released with "0" in
                        ' Timer1_Tick, or right away in the Catch below if the upload setup
                        ' throws.
                        bRet = kpmslib.LockRecord("lesson", "1", szHttpPath, szProjectID, szErrMsg)
                        ' Only a refusal whose message is exactly "Lock" stops the save. Other
                        ' lock failures continue with the upload.
                        If Not (bRet) And szErrMsg = "Lock" Then
                            MessageBox.Show(res.GetString("LessonRecordLock", culture1))
                            Exit Function
                        End If

                        ' This overwrites bRet, so the closing "UnableSaveLesson" check reflects
                        ' this upload call, not the grid export or the lock.
                        bRet = kpmslib.UploadDataFile(szHttpPath, szProjectID, szLessonFile, szErrMsg)
                        ws = New BufferedUpload
                        ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                        ws.ChunkSize = 64000
                        ' The upload is not waited on here. Timer1_Tick polls ws.State and does
                        ' the unpacking and unlocking once it ends.
                        ws.BeginUploadChunks(szZipFile)

                        Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                        bRet = False
                        kpmslib.LockRecord("lesson", "0", szHttpPath, szProjectID, szErrMsg)
                    End Try
                Else
                    Try
                        ' This branch takes no lock, but Timer1_Tick still calls the unlock when
                        ' the upload ends.
                        If szAccessRights(3) = "1" Then
                            bRet = gridLesson.ExportToXML(szLessonFile)
                            WriteLesson(szFilename)
                            Try
                                Dim content As Byte() = CompressionHelper.CompressFiles(szFilelist)
                                'write out compressed file
                                Dim fss As New System.IO.FileStream(szZipFile, System.IO.FileMode.Create)
                                fss.Write(content, 0, content.Length)
                                fss.Close()
                            Catch ex As Exception
                                kpmslib.SendPCInfo(bConnected, ex.ToString)
                            End Try

                            bRet = kpmslib.UploadDataFile(szHttpPath, szProjectID, szLessonFile, szErrMsg)
                            ws = New BufferedUpload
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szZipFile)

                            Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveLesson", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' Paths that leave through Exit Function skip this message.
            If Not bRet Then
                MessageBox.Show(res.GetString("UnableSaveLesson", culture1))
            End If

        Catch ex As Exception
            Dim szErrMsg2 As String = res.GetString("UnableSaveLesson", culture1)
            MessageBox.Show(szErrMsg2)
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Builds a three-page PDF. Page 1 has the title, date, and boxes for reasons, highlights,
    ''' summary and objectives. Page 2 has boxes for outcomes, outputs, schedule and budget, each
    ''' with its rating word from GetResult. Page 3 has one wide box. Boxes are 250 by 220 points at
    ''' x 20 or 300 and y 100 or 400, drawn as filled rectangles with wrapped text on top. The file
    ''' is saved under a temporary name and opened with Process.Start.
    ''' </summary>
    Private Sub PrintLesson()
        Dim myfont As PdfSharp.Drawing.XFont
        Dim mygraph As PdfSharp.Drawing.XGraphics
        Dim mypage As PdfSharp.Pdf.PdfPage
        Dim mydoc As PdfSharp.Pdf.PdfDocument
        Dim szFilename As String
        Dim myrect As PdfSharp.Drawing.XRect
        Dim mystring As String
        Dim myTextFormat As PdfSharp.Drawing.Layout.XTextFormatter

        Try


            Cursor.Current = Cursors.WaitCursor
            mydoc = New PdfSharp.Pdf.PdfDocument
            myfont = New PdfSharp.Drawing.XFont("Times", 10, PdfSharp.Drawing.XFontStyleEx.Bold)
            mypage = mydoc.AddPage
            mygraph = PdfSharp.Drawing.XGraphics.FromPdfPage(mypage)

            myTextFormat = New PdfSharp.Drawing.Layout.XTextFormatter(mygraph)
            mystring = "Closure Summary"
            ' The title and date share the full-page rectangle, one top-centred and the other
            ' top-left, so both print on the top line.
            mygraph.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XRect(0, 0, mypage.Width, mypage.Height), PdfSharp.Drawing.XStringFormats.TopCenter)
            mygraph.DrawString("Date : " & Now.ToShortDateString, myfont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XRect(0, 0, mypage.Width, mypage.Height), PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Reasons for Closing: " & vbNewLine & txtReason.Text
            ' From here on the body text uses regular weight. Only the title and date are bold.
            myfont = New PdfSharp.Drawing.XFont("Times", 10, PdfSharp.Drawing.XFontStyleEx.Regular)
            myrect = New PdfSharp.Drawing.XRect(20, 100, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left

            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Highlight and innovations: " & vbNewLine & txtHighlight.Text
            myrect = New PdfSharp.Drawing.XRect(300, 100, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left

            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Summary of Recommendations: " & vbNewLine & txtSummary.Text
            myrect = New PdfSharp.Drawing.XRect(20, 400, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left

            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Against Objectives: " & GetResult(rbPoor_Obj, rbFair_Obj, rbGood_Obj, rbVGood_Obj, rbExcellence_Obj) & vbNewLine & txtObjectives.Text
            myrect = New PdfSharp.Drawing.XRect(300, 400, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left

            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)


            ' Each new page needs its own XGraphics, and a new XTextFormatter bound to it, before
            ' anything can be drawn there.
            mypage = mydoc.AddPage
            mygraph = PdfSharp.Drawing.XGraphics.FromPdfPage(mypage)
            myTextFormat = New PdfSharp.Drawing.Layout.XTextFormatter(mygraph)

            mystring = "Against Outcomes: " & GetResult(rbPoor_OC, rbFair_OC, rbGood_OC, rbVGood_OC, rbExcellence_OC) & vbNewLine & txtOutcomes.Text
            myrect = New PdfSharp.Drawing.XRect(20, 100, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Against Outputs: " & GetResult(rbPoor_OP, rbFair_OP, rbGood_OP, rbVGood_OP, rbExcellence_OP) & vbNewLine & txtOutputs.Text
            myrect = New PdfSharp.Drawing.XRect(300, 100, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Against Schedule: " & GetResult(rbPoor_Sch, rbFair_Sch, rbGood_Sch, rbVGood_Sch, rbExcellence_Sch) & vbNewLine & txtSchedule.Text
            myrect = New PdfSharp.Drawing.XRect(20, 400, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mystring = "Against Budget: " & GetResult(rbPoor_BD, rbFair_BD, rbGood_BD, rbVGood_BD, rbExcellence_BD) & vbNewLine & txtBudget.Text
            myrect = New PdfSharp.Drawing.XRect(300, 400, 250, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            mypage = mydoc.AddPage
            mygraph = PdfSharp.Drawing.XGraphics.FromPdfPage(mypage)
            myTextFormat = New PdfSharp.Drawing.Layout.XTextFormatter(mygraph)

            ' The box labelled "Overall Performance" prints the txtRecommendations text in a
            ' single 550-point-wide rectangle.
            mystring = "Overall Performance: " & vbNewLine & txtRecommendations.Text
            myrect = New PdfSharp.Drawing.XRect(20, 100, 550, 220)
            mygraph.DrawRectangle(PdfSharp.Drawing.XBrushes.SeaShell, myrect)
            myTextFormat.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
            myTextFormat.DrawString(mystring, myfont, PdfSharp.Drawing.XBrushes.Black, myrect, PdfSharp.Drawing.XStringFormats.TopLeft)

            ' GetTempFileName returns a new ".tmp" path, and ".pdf" is appended to it, giving a
            ' name such as "tmp1A.tmp.pdf".
            szFilename = System.IO.Path.GetTempFileName & ".pdf"

            mydoc.Save(szFilename)


            Process.Start(szFilename)
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
        ' Placed outside the Try, so the default cursor returns even after an error.
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Returns the label of the first checked button, tested from Poor to Excellence, or "" when
    ''' none is checked or an error occurs. The label order matches the 1 to 5 positions that
    ''' CheckRadioButton stores.
    ''' </summary>
    Private Function GetResult(ByRef rbPoor As jaltavan.SkinControls.SkinRadioButton, _
                               ByRef rbFair As jaltavan.SkinControls.SkinRadioButton, _
                               ByRef rbGood As jaltavan.SkinControls.SkinRadioButton, _
                               ByRef rbVeryGood As jaltavan.SkinControls.SkinRadioButton, _
                               ByRef rbExcellence As jaltavan.SkinControls.SkinRadioButton _
                               ) As String
        Try
            If rbPoor.Checked Then
                Return "Poor"
            End If
            If rbFair.Checked Then
                Return "Fair"
            End If
            If rbGood.Checked Then
                Return "Good"
            End If
            If rbVeryGood.Checked Then
                Return "Very Good"
            End If
            If rbExcellence.Checked Then
                Return "Excellence"
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Inserts a column at the selection first, then asks for its name. An empty name deletes the
    ''' inserted column again. The type code sets the cell type of the selection: "t" text, "d" date
    ''' picker, or "n" number with a decimal mask and frmName.nDec decimal places. Any other code
    ''' leaves the grid default.
    ''' </summary>
    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddColumnToolStripMenuItem.Click
        Dim szColumn As String
        Dim szType As String

        gridLesson.Selection.InsertCols()
        Dim frmName As New frmAddColumnName
        frmName.ShowDialog()
        szColumn = frmName.szColumnName
        If szColumn <> ("") Then
            gridLesson.Cell(0, gridLesson.Selection.LastCol).Text = szColumn
            szType = frmName.szType
            Select Case szType
            Case "t"
                gridLesson.Selection.CellType = FlexCell.CellTypeEnum.TextBox
            Case "d"
                gridLesson.Selection.CellType = FlexCell.CellTypeEnum.DateTimePicker
            Case "n"
                gridLesson.Selection.CellType = FlexCell.CellTypeEnum.Number
                gridLesson.Column(gridLesson.Selection.LastCol).Mask = FlexCell.MaskEnum.Decimal
                gridLesson.Column(gridLesson.Selection.LastCol).DecimalLength = frmName.nDec

            End Select
        Else
            gridLesson.Selection.DeleteByCol()
        End If
    End Sub

    Private Sub DeleteColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteColumnToolStripMenuItem.Click
        ' A selection starting at column 1, "Activity No.", is never deleted.
        If gridLesson.Selection.FirstCol = 1 Then
            Exit Sub
        End If
        gridLesson.Selection.DeleteByCol()

    End Sub

    ''' <summary>
    ''' Reports the check box as currently shown, which may differ from the last saved file.
    ''' </summary>
    Public Function GetProjectClose() As Boolean
        GetProjectClose = chkCloseProject.Checked
    End Function
End Class
