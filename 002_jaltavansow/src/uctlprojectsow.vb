' The control edits a statement-of-work grid that is kept per project as an XML file named from
' the project ID plus "_sow.xml" inside szDocPath. init fills the grid from that file when a
' refresh is requested, and otherwise builds an empty nine-column layout through initcontrol. The
' toolbar can print, open another local file or download the server copy. SaveData writes the grid
' to the XML file, and in online mode it also starts a chunked upload and enables Timer1, whose
' Tick finishes the save and releases the record lock. Callers must set szDocPath, szProjectID,
' szCurrentMode, szHttpPath, res and culture1 before calling init or SaveData.
Imports jaltavan.UploadFile
Imports System.IO
Imports System.Net
Public Class uctlprojectsow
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
    ''' Five slots, indices 0 to 4; SaveData only reads index 3, where "1" allows a first online
    ''' save of a project that has no local file yet.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' When False, init leaves the grid exactly as it is.
    ''' </summary>
    Public blRefresh As Boolean
    ''' <summary>
    ''' Assigned in SaveData before Timer1 is enabled, so Tick always finds an upload to poll.
    ''' </summary>
    Dim ws As BufferedUpload
    ''' <summary>
    ''' The same suffix is used to build the file names for loading, saving and downloading.
    ''' </summary>
    Dim szExtension As String = "_sow.xml"

    Private Sub uctlprojectsow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub uctlprojectsow_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps a 50-pixel margin, so a 600 by 400 control gives a 550 by 350 grid.
        gridSOW.Width = Me.Width - 50
        gridSOW.Height = Me.Height - 50
    End Sub

    Private Sub mnuAddrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridSOW.Selection.InsertRows()
    End Sub

    Private Sub mnuDeleterow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridSOW.Selection.DeleteByRow()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Tick polls until the upload reaches a final state; any other state leaves the timer
        ' running for the next tick.
        If ws.State = UploadState.Succeeded Or ws.State = UploadState.Failed Then
            ' The timer is stopped first so the completion steps below run once per upload.
            Timer1.Enabled = False
            Dim szFileName As String
            Dim szMsg As String
            szFileName = szProjectID + szExtension
            Try
                ' When the call returns False, its last argument holds the message that is shown.
                If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szFileName, szMsg) Then MessageBox.Show(szMsg)
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
            Cursor.Current = Cursors.Default
            Dim blflag As Boolean
            Dim szMessage As String
            ' Flag "0" releases the lock; the Success or Failure box reflects only the upload
            ' state, and it appears only if the release call returns True.
            blflag = kpmslib.LockRecord("sow", "0", szHttpPath, szProjectID, szMessage)
            If blflag Then MessageBox.Show(IIf(ws.State = UploadState.Succeeded, "Success", "Failure"))
        End If
    End Sub
    Public Sub init()
        Try
            ' Downloading from the server is offered only outside Offline mode.
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            If szCurrentMode = "Offline" Then
                ' Both modes load the same way; And evaluates File.Exists even when blRefresh is
                ' False.
                If File.Exists(szDocPath + "\" + szProjectID + szExtension) And blRefresh Then
                    gridSOW.LoadFromXML(szDocPath + "\" + szProjectID + szExtension)
                Else
                    If blRefresh Then
                        initcontrol()
                    End If
                End If
            Else
                If File.Exists(szDocPath + "\" + szProjectID + szExtension) And blRefresh Then
                    gridSOW.LoadFromXML(szDocPath + "\" + szProjectID + szExtension)
                ElseIf blRefresh Then
                    initcontrol()
                End If
            End If
        Catch ex As Exception
            ' Errors are passed to SendPCInfo rather than shown to the user.
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        gridSOW.Selection.InsertRows()
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        gridSOW.Selection.DeleteByRow()
    End Sub

    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddColumnToolStripMenuItem.Click
        ' The column is inserted before the dialog opens so its header can be named; a blank name
        ' removes it again below.
        gridSOW.Selection.InsertCols()
        Dim frm As New jaltavan.control.frmAddColumnName
        frm.ShowDialog()
        If frm.szColumnName <> "" Then
            ' Row 0 is the header row, so the chosen name becomes the new column's caption.
            gridSOW.Cell(0, gridSOW.Selection.LastCol).Text = frm.szColumnName
            ' "t", "d" and "n" pick text, date or number; any other code keeps the default cell
            ' type.
            Select Case frm.szType
                Case "t"
                    gridSOW.Selection.CellType = FlexCell.CellTypeEnum.Text
                Case "d"
                    gridSOW.Selection.CellType = FlexCell.CellTypeEnum.Date
                Case "n"
                    gridSOW.Selection.CellType = FlexCell.CellTypeEnum.Number
                    gridSOW.Column(gridSOW.Selection.LastCol).Mask = FlexCell.MaskEnum.Numeric
                    ' Number columns get a numeric mask with frm.nDec decimal places.
                    gridSOW.Column(gridSOW.Selection.LastCol).DecimalLength = frm.nDec
            End Select
        Else
            gridSOW.Selection.DeleteByCol()
        End If
    End Sub

    Private Sub DeleteColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteColumnToolStripMenuItem.Click
        ' A selection that starts at column 1 is never deleted, which keeps the column that GetSOW
        ' counts.
        If Not gridSOW.Selection.FirstCol = 1 Then
            gridSOW.Selection.DeleteByCol()
        End If
    End Sub
    Private Sub initcontrol()
        Try
            With gridSOW
                ' Rows and columns start at 1, so header row 0 and fixed column 0 keep their
                ' content while the data area is unlocked and cleared.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
                ' Nine columns means fixed column 0 plus the eight data columns, 1 to 8, captioned
                ' below.
                .Cols = 9
                .DisplayFocusRect = False
                .ExtendLastCol = True
                .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.Default
                .DefaultFont = New System.Drawing.Font("Tahoma", 8)
                .BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
                .AllowUserSort = True
                .BackColorFixed = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                .BackColorFixedSel = System.Drawing.Color.FromArgb(CType(110, Byte), CType(180, Byte), CType(230, Byte))
                .BackColorBkg = System.Drawing.Color.FromArgb(CType(90, Byte), CType(158, Byte), CType(214, Byte))
                .BackColor1 = System.Drawing.Color.FromArgb(CType(231, Byte), CType(235, Byte), CType(247, Byte))
                .BackColor2 = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
                .CellBorderColorFixed = Color.Black
                .GridColor = System.Drawing.Color.FromArgb(CType(148, Byte), CType(190, Byte), CType(231, Byte))

                .Cell(0, 1).Text = "Requirement No."

                .Cell(0, 2).Text = "Inclusive or Exclusive"
                .Cell(0, 3).Text = "Version"
                .Cell(0, 4).Text = "Creation Date"
                .Cell(0, 5).Text = "Goal and Objectives"
                .Cell(0, 6).Text = "Requirements"
                .Cell(0, 7).Text = "Deliverables"
                .Cell(0, 8).Text = "Remarks"

                .Column(1).UserSortIndicator = FlexCell.SortIndicatorEnum.Empty
                .Column(2).UserSortIndicator = FlexCell.SortIndicatorEnum.Empty
                .Column(3).UserSortIndicator = FlexCell.SortIndicatorEnum.Empty
                .Column(4).UserSortIndicator = FlexCell.SortIndicatorEnum.Empty
                .Column(1).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(2).CellType = FlexCell.CellTypeEnum.ComboBox
                .Column(3).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(4).CellType = FlexCell.CellTypeEnum.Calendar
                .Column(5).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(6).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(7).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(8).CellType = FlexCell.CellTypeEnum.TextBox
                .Column(1).Width = 80
                .Column(2).Width = 150
                .Column(3).Width = 80
                .Column(4).Width = 80
                .Column(5).Width = 100
                .Column(6).Width = 100
                .Column(7).Width = 100
                .Column(8).Width = 100

                ' Row 0 holds the captions, so blanking starts at row 1.
                For intRow As Integer = 1 To .Rows - 1
                    .Cell(intRow, 1).Text = ""
                    .Cell(intRow, 2).Text = ""
                    .Cell(intRow, 3).Text = ""
                    .Cell(intRow, 4).Text = ""
                    .Cell(intRow, 5).Text = ""
                    .Cell(intRow, 6).Text = ""
                    .Cell(intRow, 7).Text = ""
                    .Cell(intRow, 8).Text = ""
                Next
            End With
            ' The combo editor of column 2 offers only the Inclusive and Exclusive choices.
            gridSOW.ComboBox(2).DropDownFont = New System.Drawing.Font("Courier New", 8)
            gridSOW.ComboBox(2).Items.Clear()
            gridSOW.ComboBox(2).Items.Add("Inclusive")
            gridSOW.ComboBox(2).Items.Add("Exclusive")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsSOW_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsSOW.ItemClicked
        ' Default target path; the download case writes to it and then reloads from it.
        Dim szXMLSOWFileName As String = szDocPath + "\" + szProjectID + szExtension
        ' The action depends on the clicked item's position: 0 prints, 1 opens a file, 2
        ' downloads.
        Dim intIndex As Integer = tsSOW.Items.IndexOf(e.ClickedItem)
        Select Case intIndex
            Case 0
                gridSOW.PageSetup.PrintFixedColumn = True
                gridSOW.PageSetup.PrintFixedRow = True
                gridSOW.PageSetup.PrintGridLines = True
                gridSOW.PrintPreview()
            Case 1
                OpenFileDialog1.Filter = "(*_sow.xml)|*_sow.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Only the grid content changes; a later SaveData still writes to the
                    ' project's own path.
                    szXMLSOWFileName = OpenFileDialog1.FileName
                    If File.Exists(szXMLSOWFileName) Then gridSOW.LoadFromXML(szXMLSOWFileName) Else MessageBox.Show(res.GetString("SOWFileNotExist", culture1))
                End If
            Case 2
                Try
                    Dim client As WebClient = New WebClient()
                    Dim szUrl As String
                    Dim szSOWFileName As String
                    ' Mode 4 returns through its last argument the server file name used in the
                    ' URL, or an error text on failure; Exit Select also skips the reload at the
                    ' end.
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID + szExtension, szSOWFileName) Then MessageBox.Show(szSOWFileName) : Exit Select
                    szUrl = szHttpPath + "Uploads/" + szSOWFileName
                    ' Overwrites the local project file with the server copy.
                    client.DownloadFile(szUrl, szXMLSOWFileName)
                    ' The result of this mode 5 call is not checked.
                    kpmslib.CopyFileToFolder(szHttpPath, 5, szSOWFileName, szSOWFileName)
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
                ' Runs even after an exception, so any local copy already on disk is loaded.
                If File.Exists(szXMLSOWFileName) Then gridSOW.LoadFromXML(szXMLSOWFileName) Else MessageBox.Show(res.GetString("SOWFileNotExist", culture1))
        End Select
    End Sub

    ''' <summary>
    ''' Offline, only the local XML is written; online, the local file is written and then uploaded,
    ''' and Timer1 finishes the upload.
    ''' </summary>
    Public Function SaveData()
        Dim strFile As String = szDocPath + "\" + szProjectID + szExtension
        Try
            Dim blFlag As Boolean
            If szCurrentMode = "Offline" Then
                blFlag = gridSOW.ExportToXML(strFile)
            Else
                If File.Exists(strFile) Then
                    ' The local file is overwritten before the lock is tried, so a refused lock
                    ' still leaves the new local content.
                    blFlag = gridSOW.ExportToXML(strFile)
                    Dim szMessage As String = ""
                    Try
                        blFlag = kpmslib.LockRecord("sow", "1", szHttpPath, szProjectID, szMessage)
                        ' Only a refusal whose message is "Lock" stops the save; that exit skips
                        ' the final error box.
                        If Not blFlag And szMessage = "Lock" Then
                            MessageBox.Show(res.GetString("SOWRecordLock", culture1))
                            Exit Function
                        End If
                        ' blFlag now holds this result, so the final message does not depend on
                        ' the chunked upload, which runs on.
                        blFlag = kpmslib.UploadDataFile(szHttpPath, szProjectID, strFile, szMessage)
                        ws = New BufferedUpload
                        ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                        ' The file is sent in pieces of 64000 bytes.
                        ws.ChunkSize = 64000
                        ws.BeginUploadChunks(strFile)
                        Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                        blFlag = False
                        ' Flag "0" releases the lock taken above when any step after it throws.
                        kpmslib.LockRecord("sow", "0", szHttpPath, szProjectID, szMessage)
                    End Try
                Else
                    Try
                        ' A project with no local file may be saved online only when right 3 is
                        ' "1"; no lock is taken on this path, but Tick still releases it
                        ' afterward.
                        If szAccessRights(3) = "1" Then
                            blFlag = gridSOW.ExportToXML(strFile)
                            Dim szMessage As String = ""
                            blFlag = kpmslib.UploadDataFile(szHttpPath, szProjectID, strFile, szMessage)
                            ws = New BufferedUpload
                            ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(strFile)
                            Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveSOW", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' Shows the error when the last stored result is False; the Exit Function paths never
            ' reach this line.
            If Not blFlag Then MessageBox.Show(res.GetString("UnableSaveSOW", culture1))
        Catch
            MessageBox.Show(res.GetString("UnableSaveSOW", culture1))
        End Try
    End Function

    ''' <summary>
    ''' Counts the data rows whose column 1 text is not empty; if rows 1 to 5 hold "R1", "", "R3",
    ''' "", "" in column 1, the result is 2.
    ''' </summary>
    Public Function GetSOW() As Integer
        Dim intRow As Integer = 0, intCount As Integer = 0
        For intRow = 1 To gridSOW.Rows - 1
            If gridSOW.Cell(intRow, 1).Text <> "" Then intCount = intCount + 1
        Next
        Return intCount
    End Function
End Class
