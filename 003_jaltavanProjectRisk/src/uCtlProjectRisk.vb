Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Net
Imports System.IO
Imports FlexCell.SortIndicatorEnum
Imports jaltavan.UploadFile

Public Class uCtlProjectRisk
    Inherits System.Windows.Forms.UserControl
    Public bConnected As Boolean = False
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
    ''' Five entries, indices 0 to 4. Index 3 set to "1" grants the right to create a new risk file
    ''' on the server.
    ''' </summary>
    Public szAccessRights(4) As String
    Public blRefresh As Boolean
    Private ws As jaltavan.UploadFile.BufferedUpload
    ''' <summary>
    ''' Local and server files are named ProjectID + "_risk.xml". The Retrieve dialog filter matches
    ''' this suffix.
    ''' </summary>
    Dim szExtension As String = "_risk.xml"

    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub uCtlProjectRisk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub uCtlProjectRisk_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps a 50-pixel margin on each axis inside the control.
        gridRisk.Width = Me.Width - 50
        gridRisk.Height = Me.Height - 50
    End Sub

    Private Sub mnuAddrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridRisk.Selection.InsertRows()
    End Sub

    Private Sub mnuDeleterow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridRisk.Selection.DeleteByRow()
    End Sub

  
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim blret As Boolean
        Dim szFile As String
        Dim szOutput As String
        Dim szLockMsg As String
        ' Polls the chunked upload started by SaveData, so ws is always assigned before the timer
        ' runs. Completed and Aborted both end the wait, so the server copy step and the unlock
        ' below run whether or not the upload succeeded.
        If ws.State = UploadState.Completed Or ws.State = UploadState.Aborted Then
            Timer1.Enabled = False
            szFile = szProjectID & szExtension
            Try
                blret = kpmslib.CopyFileToFolder(szHttpPath, 2, szFile, szOutput)
                If blret = False Then
                    MessageBox.Show(szOutput)
                End If
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Mode "0" releases the "risk" lock that SaveData takes with "1" before uploading. It
            ' runs after both success and abort, so a failed upload does not leave the record
            ' locked.
            blret = kpmslib.LockRecord("risk", "0", szHttpPath, szProjectID, szLockMsg)
            If blret = True Then
                ' The upload result is reported only when the unlock call returns True.
                MessageBox.Show(IIf(ws.State = UploadState.Completed, "Success", "Failure"))
            End If

        End If
    End Sub
    Public Sub init()
        Try
            ' Downloading from the server needs a connection, so the button is disabled in Offline
            ' mode.
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            If szCurrentMode = "Offline" Then
                ' When blRefresh is False the grid is left exactly as it is. When it is True, the
                ' saved local file is loaded if present, otherwise the grid is reset to an empty
                ' layout.
                If System.IO.File.Exists(szDocPath & "\" & szProjectID & szExtension) And blRefresh = True Then

                    gridRisk.LoadFromXML(szDocPath & "\" & szProjectID & szExtension)

                ElseIf blRefresh = True Then
                    initcontrol()
                End If

            Else
                If System.IO.File.Exists(szDocPath & "\" & szProjectID & szExtension) And blRefresh = True Then
                    gridRisk.LoadFromXML(szDocPath & "\" & szProjectID & szExtension)
                ElseIf blRefresh = True Then
                    initcontrol()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        gridRisk.Selection.InsertRows()
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        gridRisk.Selection.DeleteByRow()
    End Sub

    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub DeleteColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

  

    Private Sub gridRisk_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles gridRisk.CellChange
        ' Columns 14 to 18 are computed in GetCellText rather than stored. They must be repainted
        ' when any impact column (7 to 10) or likelihood (11) changes. Rows 0 and 1 are the two
        ' fixed header rows.
        If e.Col >= 7 And e.Col <= 11 And e.Row > 1 Then
            gridRisk.Cell(e.Row, 14).Refresh()
            gridRisk.Cell(e.Row, 15).Refresh()
            gridRisk.Cell(e.Row, 16).Refresh()
            gridRisk.Cell(e.Row, 17).Refresh()
            gridRisk.Cell(e.Row, 18).Refresh()
        End If
    End Sub
    
    Private Sub gridRisk_GetCellText(ByVal Sender As Object, ByVal e As FlexCell.Grid.GetCellTextEventArgs) Handles gridRisk.GetCellText
        If e.Col = 18 And e.Row > 1 Then
            ' TOTAL is the sum of the four contingency columns 14 to 17 for the row.
            e.Text = gridRisk.Cell(e.Row, 14).LongValue + gridRisk.Cell(e.Row, 15).LongValue + gridRisk.Cell(e.Row, 16).LongValue + gridRisk.Cell(e.Row, 17).LongValue
            e.Changed = True
        End If
        If e.Col = 14 And e.Row > 1 Then
            ' Contingency is impact times % likelihood over 100. For example, Resources 2000 with
            ' likelihood 25 gives 2000 * 25 / 100 = 500. Columns 15 to 17 follow the same pattern
            ' using Assets, Overheads and Project Specific Cost.
            e.Text = (gridRisk.Cell(e.Row, 7).LongValue * gridRisk.Cell(e.Row, 11).LongValue) / 100
            e.Changed = True
        End If
        If e.Col = 15 And e.Row > 1 Then
            e.Text = (gridRisk.Cell(e.Row, 8).LongValue * gridRisk.Cell(e.Row, 11).LongValue) / 100
            e.Changed = True
        End If
        If e.Col = 16 And e.Row > 1 Then
            e.Text = (gridRisk.Cell(e.Row, 9).LongValue * gridRisk.Cell(e.Row, 11).LongValue) / 100
            e.Changed = True
        End If
        If e.Col = 17 And e.Row > 1 Then
            e.Text = (gridRisk.Cell(e.Row, 10).LongValue * gridRisk.Cell(e.Row, 11).LongValue) / 100
            e.Changed = True
        End If
    End Sub

    Private Sub initcontrol()
        Try
            With gridRisk
                ' Cells are unlocked and cleared at the current grid size before the column count
                ' is reset to 19. Column 0 is the row-number column, leaving columns 1 to 18 for
                ' data.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
                .Cols = 19
                .DisplayFocusRect = False
                .ExtendLastCol = True
                .AllowUserSort = True
                .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.UseDefault
                .DefaultFont = New Font("Tahoma", 8)
                .BorderStyle = FlexCell.BorderStyleEnum.CoolFlat
                .BackColorFixed = System.Drawing.Color.FromArgb(90, 158, 214)
                .BackColorFixedSel = System.Drawing.Color.FromArgb(110, 180, 230)
                .BackColorBkg = System.Drawing.Color.FromArgb(90, 158, 214)
                .BackColor1 = System.Drawing.Color.FromArgb(231, 235, 247)
                .BackColor2 = System.Drawing.Color.FromArgb(239, 243, 255)
                .CellBorderColorFixed = System.Drawing.Color.Black
                .GridColor = System.Drawing.Color.FromArgb(148, 190, 231)
                Const cntHdrRows As Short = 2
                ' Two fixed header rows. Every data loop and computed-column check starts at row 2
                ' because of this.
                .FixedRows = cntHdrRows
                ' Single-column headers merge vertically across rows 0 and 1. Group headers (7-10,
                ' 12-13, 14-17) merge across row 0 only, so their sub-captions can sit in row 1.
                .Range(0, 0, 1, 0).Merge()
                .Range(0, 1, 1, 1).Merge()
                .Range(0, 2, 1, 2).Merge()
                .Range(0, 3, 1, 3).Merge()
                .Range(0, 4, 1, 4).Merge()
                .Range(0, 5, 1, 5).Merge()
                .Range(0, 6, 1, 6).Merge()
                .Range(0, 7, 0, 10).Merge()
                .Range(0, 11, 1, 11).Merge()
                .Range(0, 12, 0, 13).Merge()
                .Range(0, 14, 0, 17).Merge()
                .Range(0, 18, 1, 18).Merge()


                .Cell(0, 1).Text = "Risk ID"
                .Cell(0, 2).Text = "Title"
                .Cell(0, 3).Text = "Description"
                .Cell(0, 4).Text = "Mitigation  Plan (how to avoid the risk)"
                .Cell(0, 5).Text = "Contingency Plan (what to do if the risk occurs)"
                .Cell(0, 6).Text = "Schedule"
                .Cell(0, 7).Text = "Estimated Impact"
                .Cell(1, 7).Text = "Resources"
                .Cell(1, 8).Text = "Assets"
                .Cell(1, 9).Text = "Overheads"
                .Cell(1, 10).Text = "Project Specific Cost"
                .Cell(0, 11).Text = "% Likeihood"
                .Cell(0, 12).Text = "Risk Window"
                .Cell(1, 12).Text = "Start Month"
                .Cell(1, 13).Text = "End Month"
                .Cell(0, 14).Text = "Contingency"
                .Cell(1, 14).Text = "Resources"
                .Cell(1, 15).Text = "Assets"
                .Cell(1, 16).Text = "Overheads"
                .Cell(1, 17).Text = "Project Specific Cost"
                .Cell(0, 18).Text = "TOTAL"

                .Column(1).CellType = FlexCell.CellTypeEnum.editbox
                .Column(2).CellType = FlexCell.CellTypeEnum.editbox
                .Column(3).CellType = FlexCell.CellTypeEnum.editbox
                .Column(4).CellType = FlexCell.CellTypeEnum.editbox
                .Column(5).CellType = FlexCell.CellTypeEnum.editbox
                .Column(6).CellType = FlexCell.CellTypeEnum.editbox
                .Column(7).CellType = FlexCell.CellTypeEnum.editbox
                .Column(8).CellType = FlexCell.CellTypeEnum.editbox
                .Column(9).CellType = FlexCell.CellTypeEnum.editbox
                .Column(10).CellType = FlexCell.CellTypeEnum.editbox
                .Column(11).CellType = FlexCell.CellTypeEnum.editbox
                .Column(12).CellType = FlexCell.CellTypeEnum.combobox
                .Column(13).CellType = FlexCell.CellTypeEnum.combobox

                .Column(7).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(8).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(9).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(10).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(14).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(15).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(16).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(17).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(18).Mask = FlexCell.MaskEnum.decimalnumeric
                .Column(7).DecimalLength = 2
                .Column(8).DecimalLength = 2
                .Column(9).DecimalLength = 2
                .Column(10).DecimalLength = 2
                .Column(11).DecimalLength = 2
                .Column(14).DecimalLength = 2
                .Column(15).DecimalLength = 2
                .Column(16).DecimalLength = 2
                .Column(17).DecimalLength = 2
                .Column(18).DecimalLength = 2
                .Column(1).UserSortIndicator = FlexCell.SortIndicatorEnum.SortAscending
                .Column(2).UserSortIndicator = FlexCell.SortIndicatorEnum.SortAscending
                .Column(3).UserSortIndicator = FlexCell.SortIndicatorEnum.SortAscending
                .Column(4).UserSortIndicator = FlexCell.SortIndicatorEnum.SortAscending
                .Column(1).Width = 100
                .Column(2).Width = 150
                .Column(3).Width = 150
                .Column(4).Width = 200
                .Column(5).Width = 200
                .Column(6).Width = 100
                .Column(7).Width = 100
                .Column(8).Width = 100
                .Column(10).Width = 150
                .Column(17).Width = 150

                .Cell(0, 4).WrapText = True
                .Cell(0, 5).WrapText = True
                Dim intRow As Integer

                For intRow = cntHdrRows To .Rows - 1
                    .Cell(intRow, 1).Text = ""
                    .Cell(intRow, 2).Text = ""
                    .Cell(intRow, 3).Text = ""
                    .Cell(intRow, 4).Text = ""
                    .Cell(intRow, 5).Text = ""
                    .Cell(intRow, 6).Text = ""
                    .Cell(intRow, 7).Text = ""
                    .Cell(intRow, 8).Text = ""
                    .Cell(intRow, 9).Text = ""
                    .Cell(intRow, 10).Text = ""
                    .Cell(intRow, 11).Text = ""
                    .Cell(intRow, 12).Text = ""
                    .Cell(intRow, 13).Text = ""
                    .Cell(intRow, 14).Text = ""
                    .Cell(intRow, 15).Text = ""
                    .Cell(intRow, 16).Text = ""
                    .Cell(intRow, 17).Text = ""
                    .Cell(intRow, 18).Text = ""
                Next
            End With
           
            ' Risk window start and end are picked from months 1 to 12. The two lists must be kept
            ' identical.
            With gridRisk.ComboBox(12).Items
                .Clear()
                .Add("1")
                .Add("2")
                .Add("3")
                .Add("4")
                .Add("5")
                .Add("6")
                .Add("7")
                .Add("8")
                .Add("9")
                .Add("10")
                .Add("11")
                .Add("12")
        
            End With
            With gridRisk.ComboBox(13).Items
                .Clear()
                .Add("1")
                .Add("2")
                .Add("3")
                .Add("4")
                .Add("5")
                .Add("6")
                .Add("7")
                .Add("8")
                .Add("9")
                .Add("10")
                .Add("11")
                .Add("12")

            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub tsRisk_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsRisk.ItemClicked
        Dim szFile As String
        Dim index As Integer
        szFile = szDocPath & "\" & szProjectID & szExtension
        index = tsRisk.Items.IndexOf(e.ClickedItem)
        ' Actions are chosen by button position in tsRisk.Items: 0 Preview, 1 Retrieve, 2
        ' Download. Reordering the toolbar changes which action each button runs.
        Select Case index
            Case 0 'preview
                gridRisk.PageSetup.PrintFixedColumn = True
                gridRisk.PageSetup.PrintFixedRow = True
                gridRisk.PageSetup.PrintGridLines = True
                gridRisk.PrintPreview()
            Case 1
                OpenFileDialog1.Filter = "(*_risk.xml)|*_risk.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    szFile = OpenFileDialog1.FileName
                    If System.IO.File.Exists(szFile) Then
                        gridRisk.LoadFromXML(szFile)
                    Else
                        MessageBox.Show(res.GetString("RiskFileNotExist", culture1))
                    End If
                End If
            Case 2
                Dim szUrl As String
                Dim myWebClient As System.Net.WebClient

                Try
                    Dim szOutput As String
                    myWebClient = New System.Net.WebClient()
                    ' Mode 4 returns in szOutput the name the server file is published under in
                    ' Uploads/. Mode 5 is then called with that same name once the download
                    ' finishes.
                    If kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension, szOutput) = False Then
                        MessageBox.Show(szOutput)
                        Exit Select
                    End If
                    szUrl = szHttpPath & "Uploads/" & szOutput
                    ' The download overwrites the project's local risk file at szFile.
                    myWebClient.DownloadFile(szUrl, szFile)
                    kpmslib.CopyFileToFolder(szHttpPath, 5, szOutput, szOutput)
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
                ' Whatever file exists at szFile afterwards is loaded, including an earlier local
                ' copy if the download threw.
                If System.IO.File.Exists(szFile) Then
                    gridRisk.LoadFromXML(szFile)
                Else
                    MessageBox.Show(res.GetString("RiskFileNotExist", culture1))
                End If

        End Select
    End Sub
    Public Function SaveData()
        Dim szFile As String
        Dim blret As Boolean

        szFile = szDocPath & "\" & szProjectID & szExtension
        Try
            ' Offline saves only write the local XML file. Online saves also upload it.
            If szCurrentMode = "Offline" Then
                blret = gridRisk.ExportToXML(szFile)
            Else
                Dim szOutput As String
                ' An existing local file means the risk record is being updated, so the server
                ' lock is taken first. With no local file, a new record is being created, which
                ' requires create rights in szAccessRights(3) and takes no lock.
                If System.IO.File.Exists(szFile) = True Then
                    blret = gridRisk.ExportToXML(szFile)
                    Try
                        szOutput = ""

                        blret = kpmslib.LockRecord("risk", "1", szHttpPath, szProjectID, szOutput)
                        ' Only a refusal reported as "Lock" stops the save. By then the local file
                        ' has already been exported.
                        If blret = False And szOutput = "Lock" Then
                            MessageBox.Show(res.GetString("RiskRecordLock", culture1))
                            Exit Function
                        End If

                        blret = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFile, szOutput)
                        ws = New jaltavan.UploadFile.BufferedUpload
                        ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                        ' The file is sent in 64000-byte chunks asynchronously. Timer1 finishes
                        ' the job and restores the cursor.
                        ws.ChunkSize = 64000
                        ws.BeginUploadChunks(szFile)
                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                        blret = False
                        kpmslib.LockRecord("risk", "0", szHttpPath, szProjectID, szOutput)
                    End Try
                Else

                    Try
                        If szAccessRights(3) = "1" Then
                            blret = gridRisk.ExportToXML(szFile)
                            blret = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFile, szOutput)
                            ws = New jaltavan.UploadFile.BufferedUpload
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szFile)
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                            Timer1.Enabled = True

                        Else
                            MessageBox.Show(res.GetString("NoRightSaveRisk", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' In the online paths blret holds the UploadDataFile result, not the ExportToXML
            ' result.
            If blret = False Then
                MessageBox.Show(res.GetString("UnableSaveRisk", culture1))
            End If


        Catch
            MessageBox.Show(res.GetString("UnableSaveRisk", culture1))
        End Try
    End Function
    Public Function GetRiskTotal() As Double
        Dim dblVal As Double
        Dim i As Integer

        For i = 2 To gridRisk.Rows - 1
            dblVal += System.Convert.ToDouble(gridRisk.Cell(i, 18).Text)
        Next
        Return dblVal
    End Function
    Public Function GetRiskNo() As Integer
        Dim i As Integer

        i = 0
        ' Counts rows whose Risk ID is not empty, so blank rows added from the context menu are
        ' not counted.
        For intRow As Integer = 1 To gridRisk.Rows - 1

            If gridRisk.Cell(intRow, 1).Text <> "" Then
                i = i + 1
            End If
        Next
        Return i
    End Function
End Class
