' Edits one project's change-request grid and keeps it in an XML file named from the project ID
' plus "_ctl.xml" in the document folder. init either loads that file or builds the default layout
' through initcontrol. The toolbar prints, opens a file from disk or downloads the server copy.
' SaveData exports the grid and, when online, takes a server lock and starts a chunked upload;
' Timer1 then polls that upload, runs the follow-up copy step and releases the lock. GetControl
' counts rows by their Status text. The caller must set the public path, mode, resource, culture
' and rights fields before calling init or SaveData.
Imports System.IO
Imports System.Globalization
Imports FlexCell
Imports System.Net
Imports jaltavan.UploadFile

Public Class uctlprojectcontrol
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Passed to SendPCInfo with each caught exception.
    ''' </summary>
    Public bConnected As Boolean = False
    Public szProjectID As String
    Public szProjectName As String
    Public szDocPath As String
    Public szLoginID As String
    Public szCurrentMode As String
    Public szHttpPath As String
    Public culture1 As CultureInfo
    Public res As System.Resources.ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Holds indexes 0 to 4; only index 3 is read here, and "1" lets SaveData create the server
    ''' copy when no local file exists yet.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' When False, init leaves the grid's current contents and layout alone.
    ''' </summary>
    Public blRefresh As Boolean
    ''' <summary>
    ''' Assigned by SaveData just before Timer1 is enabled; Timer1_Tick reads its State, so the
    ''' timer must not run before an upload has been started.
    ''' </summary>
    Private ws As BufferedUpload
    Private szExtension As String = "_ctl.xml"

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    Private Sub uctlprojectcontrol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub uctlprojectcontrol_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Keeps a 50-pixel margin on the right and bottom of the grid.
        Me.gridControl.Width = Me.Width - 50
        Me.gridControl.Height = Me.Height - 50
    End Sub

    Private Sub mnuAddrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridControl.Selection.InsertRows()
    End Sub

    Private Sub mnuDeleterow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridControl.Selection.DeleteByRow()
    End Sub

    ''' <summary>
    ''' Polls the upload started by SaveData and finishes the save once the upload either completes
    ''' or fails.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim status As Boolean
        Dim sz As String
        Dim szMsg As String
        Dim szerrBuff As String
        If (ws.State = UploadState.Complete) Or (ws.State = UploadState.Failed) Then
            ' The timer is stopped first, so the copy, unlock and message run once per upload.
            Timer1.Enabled = False
            sz = szProjectID & szExtension
            Try
                ' Mode 2 runs after either upload outcome. On False, szMsg holds the
                ' text shown to the user.
                If CopyFileToFolder(szHttpPath, 2, sz, szMsg) = False Then
                    MessageBox.Show(szMsg)
                End If
            Catch ex As Exception
                SendPCInfo(bConnected, ex.ToString)
            End Try
            Cursor.Current = Cursors.Default
            ' Passing "0" releases the record lock, whatever the copy step returned. The outcome
            ' message is shown only if the unlock succeeds.
            status = LockRecord("ctl", "0", szHttpPath, szProjectID, szerrBuff)
            If status Then
                MessageBox.Show(IIf(ws.State = UploadState.Complete, "Success", "Failure"))
            End If
        End If
    End Sub
    Public Sub init()
        ' Offline mode disables the download button. Loading works the same in both modes.
        Me.tsDownload.Enabled = IIf(Me.szCurrentMode = "Offline", False, True)
        If szCurrentMode = "Offline" Then
            If (File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension) And blRefresh) Then
                gridControl.LoadFromXML(szDocPath.Trim & "\" & szProjectID & szExtension)
            Else
                If blRefresh Then
                    initcontrol()
                End If
            End If
        Else
            If (File.Exists(szDocPath.Trim & "\" & szProjectID & szExtension) And blRefresh) Then
                gridControl.LoadFromXML(szDocPath.Trim & "\" & szProjectID & szExtension)

            Else
                If blRefresh Then
                    initcontrol()
                End If
            End If

        End If
    End Sub
    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        gridControl.Selection.InsertRows()
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        gridControl.Selection.DeleteByRow()
    End Sub

    ''' <summary>
    ''' Columns are inserted before the name dialog opens. Cancelling with an empty name deletes the
    ''' inserted columns again.
    ''' </summary>
    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddColumnToolStripMenuItem.Click
        gridControl.Selection.InsertCols()
        Dim frm As New frmAddColumnName
        frm.ShowDialog()
        If frm.szColumnName <> "" Then
            ' The header text goes on the last column of the selection.
            gridControl.Cell(0, gridControl.Selection.LastCol).Text = frm.szColumnName
            ' Types "t", "d" and "n" set the cell type; any other value leaves the new column's
            ' type unchanged.
            Select Case frm.szType
                Case "t"
                    gridControl.Selection.CellType = FlexCell.CellTypeEnum.Text
                Case "d"
                    gridControl.Selection.CellType = FlexCell.CellTypeEnum.Date
                Case "n"
                    gridControl.Selection.CellType = FlexCell.CellTypeEnum.Number
                    ' Numeric columns also get a numeric mask, with the decimal count taken from
                    ' the dialog.
                    gridControl.Column(gridControl.Selection.LastCol).Mask = FlexCell.MaskEnum.Numeric
                    gridControl.Column(gridControl.Selection.LastCol).DecimalLength = frm.nDec
            End Select
        Else
            gridControl.Selection.DeleteByCol()
        End If
    End Sub

    Private Sub DeleteColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteColumnToolStripMenuItem.Click
        ' Selections that start at column 1 or end on the column headed "Status" are kept.
        If Not (gridControl.Selection.FirstCol = 1 Or gridControl.Cell(0, gridControl.Selection.LastCol).Text = "Status") Then
            gridControl.Selection.DeleteByCol()
        End If
    End Sub
#Region " CHECK RECORD EXIST "
    ''' <summary>
    ''' Builds the default change-request layout: a header row, eleven data columns and a Status
    ''' dropdown.
    ''' </summary>
    Private Sub initcontrol()
        Try
            With Me.gridControl
                ' Unlocks and clears every non-header cell, using the current row and column
                ' counts, before the column count changes. The row count is left as it is.
                .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
                .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
                ' Twelve columns: column 0 is the fixed column and columns 1 to 11 hold the data
                ' named below.
                .Cols = 12
                .DisplayFocusRect = False
                .ExtendLastCol = True
                .AllowUserSort = True

                ' Set the style of fixed rows and columns.
                .FixedRowColStyle = CType(0, FixedRowColStyleEnum)

                ' Set the default font.
                .DefaultFont = New Font("Tahoma", 8)

                ' Set the border style to single.
                .BorderStyle = CType(1, BorderStyleEnum)

                .BackColorFixed = Color.FromArgb(90, 158, 214)
                .BackColorFixedSel = Color.FromArgb(110, 180, 230)
                .BackColorBkg = Color.FromArgb(90, 158, 214)

                .BackColor1 = Color.FromArgb(231, 235, 247)
                .BackColor2 = Color.FromArgb(239, 243, 255)

                .CellBorderColorFixed = Color.Black
                .GridColor = Color.FromArgb(148, 190, 231)

                .Cell(0, 1).Text = "Change Request No."
                .Cell(0, 2).Text = "Issued Date"
                .Cell(0, 3).Text = "Issued By"
                .Cell(0, 4).Text = "Raised Date"
                .Cell(0, 5).Text = "Raised By"
                .Cell(0, 6).Text = "Approved By"
                .Cell(0, 7).Text = "Request Details"
                .Cell(0, 8).Text = "Related SOW/Module"
                .Cell(0, 9).Text = "Responsible By"
                .Cell(0, 10).Text = "Resolution"
                .Cell(0, 11).Text = "Status"
                ' Only the first four columns show a sort indicator.
                .Column(1).UserSortIndicator = CType(2, SortIndicatorEnum)
                .Column(2).UserSortIndicator = CType(2, SortIndicatorEnum)
                .Column(3).UserSortIndicator = CType(2, SortIndicatorEnum)
                .Column(4).UserSortIndicator = CType(2, SortIndicatorEnum)

                .Column(1).CellType = CellTypeEnum.TextBox
                .Column(2).CellType = CellTypeEnum.Calendar
                .Column(3).CellType = CellTypeEnum.TextBox
                .Column(4).CellType = CellTypeEnum.Calendar
                .Column(5).CellType = CellTypeEnum.TextBox
                .Column(6).CellType = CellTypeEnum.TextBox
                .Column(7).CellType = CellTypeEnum.TextBox
                .Column(8).CellType = CellTypeEnum.TextBox
                .Column(9).CellType = CellTypeEnum.TextBox
                .Column(10).CellType = CellTypeEnum.TextBox
                ' Column 11 is the Status column that GetControl and DeleteColumn look for by its
                ' header text.
                .Column(11).CellType = CellTypeEnum.ComboBox

                .Column(1).Width = 140
                .Column(2).Width = 70
                .Column(3).Width = 100
                .Column(4).Width = 70
                .Column(5).Width = 100
                .Column(6).Width = 100
                .Column(7).Width = 100
                .Column(8).Width = 100
                .Column(9).Width = 100
                .Column(10).Width = 100
                .Column(11).Width = 100
                ' Keeps the first two columns in view while scrolling horizontally.
                .FrozenCols = 2
            End With
            ' The list is cleared first, so calling initcontrol again does not repeat the four
            ' choices.
            Me.gridControl.ComboBox(11).Items.Clear()
            With Me.gridControl.ComboBox(11).Items
                .Add("Open")
                .Add("Close")
                .Add("Pending")
                .Add("Resolved")
            End With
            Me.gridControl.ScrollBars = 3
        Catch ex As Exception
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub

#End Region

#Region " -Initdata from database to controls- "
    Private Sub tsControl_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsControl.ItemClicked
        Dim idx As Integer
        Dim saveas As String = szDocPath.Trim & "\" & szProjectID & szExtension
        ' Actions are chosen by the clicked item's position, so reordering the toolbar items
        ' changes which action runs.
        idx = tsControl.Items.IndexOf(e.ClickedItem)
        Select Case idx
            Case 0 'preview and print

                Me.gridControl.PageSetup.PrintFixedRow = True
                Me.gridControl.PageSetup.PrintFixedColumn = True
                Me.gridControl.PageSetup.PrintGridLines = True
                Me.gridControl.PrintPreview()
            Case 1 'Retrieve from disk
                OpenFileDialog1.Filter = "(*_ctl.xml)|*_ctl.xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                    ' The chosen file is loaded from where it is; it is not copied to the
                    ' project's own file name.
                    saveas = OpenFileDialog1.FileName
                    If File.Exists(saveas) Then
                        gridControl.LoadFromXML(saveas)
                    Else
                        MessageBox.Show(res.GetString("ControlFileNotExist", culture1))
                    End If
                End If
            Case 2

                Dim clt As New WebClient()
                Dim szFile, szUrl As String
                Try
                    ' On success, mode 4 puts the server-side file name in szFile. On failure,
                    ' szFile holds the message to show.
                    If CopyFileToFolder(szHttpPath, 4, szProjectID & szExtension, szFile) = False Then
                        MessageBox.Show(szFile)
                        Exit Select
                    End If
                    szUrl = szHttpPath & "Uploads/" & szFile
                    ' The download overwrites the local project file. Mode 5 is then called with
                    ' the same server file name.
                    clt.DownloadFile(szUrl, saveas)
                    CopyFileToFolder(szHttpPath, 5, szFile, szFile)
                Catch ex As Exception
                    SendPCInfo(bConnected, ex.ToString)
                End Try

                ' If the download throws, whatever file already exists at the local path is loaded
                ' instead.
                If File.Exists(saveas) Then
                    gridControl.LoadFromXML(saveas)
                Else
                    MessageBox.Show(res.GetString("ControlFileNotExist", culture1))
                End If
        End Select

    End Sub
#End Region
#Region " SAVE DATA FROM TEMP DB "
    ''' <summary>
    ''' Saves the grid. Offline it only exports the local XML. Online it also uploads, either under
    ''' a record lock when a local file already exists, or without a lock when it does not and
    ''' rights index 3 is "1". No value is returned.
    ''' </summary>
    Public Function SaveData()
        Dim blStatus As Boolean
        Dim blLocked As Boolean = False
        Dim szerrBuff As String
        Dim szAttachment As String = szDocPath.Trim & "\" & szProjectID & szExtension
        Try
            If szCurrentMode = "Offline" Then
                blStatus = gridControl.ExportToXML(szAttachment)
            Else
                If File.Exists(szAttachment) Then
                    blStatus = gridControl.ExportToXML(szAttachment)
                    Try
                        'CHECK FOR LOCKING STATUS
                        blStatus = LockRecord("ctl", "1", szHttpPath, szProjectID, szerrBuff)
                        blLocked = blStatus
                        ' Only the error text "Lock" stops the save; a lock failure with any other
                        ' text lets the upload go ahead.
                        If Not blStatus And szerrBuff = "Lock" Then
                            MessageBox.Show(res.GetString("ControlRecordLock", culture1))
                            Exit Function
                        End If

                        ' blStatus from this call is what the failure check at the end of SaveData
                        ' tests.
                        blStatus = UploadDataFile(szHttpPath, szProjectID, szAttachment, szerrBuff)
                        ws = New BufferedUpload()
                        ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                        ' The chunked upload sends the file in pieces of 64000 bytes and runs
                        ' while Timer1 polls its state.
                        ws.ChunkSize = 64000
                        ws.BeginUploadChunks(szAttachment)
                        Cursor.Current = Cursors.WaitCursor
                        Timer1.Enabled = True
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                        blStatus = False
                        ' The lock is released here only if the timer never started; once the
                        ' timer is running, Timer1_Tick releases it.
                        If blLocked And Not Timer1.Enabled Then
                            LockRecord("ctl", "0", szHttpPath, szProjectID, szerrBuff)
                        End If
                    End Try
                Else

                    Try
                        ' No lock is taken on this path, though Timer1_Tick still sends the unlock
                        ' when the upload ends.
                        If szAccessRights(3) = "1" Then
                            blStatus = gridControl.ExportToXML(szAttachment)
                            blStatus = UploadDataFile(szHttpPath, szProjectID, szAttachment, szerrBuff)
                            ws = New BufferedUpload()
                            ws.ServiceURL = szHttpPath & "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szAttachment)
                            Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveControl", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If

            ' Reports failure based on the last step that set blStatus. An exception caught in the
            ' inner handler of the no-file path leaves the earlier value in place.
            If Not blStatus Then MessageBox.Show(res.GetString("UnableSaveControl", culture1))
        Catch ex As Exception
            MessageBox.Show(res.GetString("UnableSaveControl", culture1))
            SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Counts are added to the ByRef arguments and never reset, so the caller must zero them first.
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetControl(ByRef nOpen As Integer, ByRef nClose As Integer, ByRef nResolve As Integer, ByRef nPending As Integer, ByRef nOther As Integer)
        Dim col1, row1 As Integer
        Dim szCri As String
        row1 = 0
        col1 = 0
        ' The loop variable walks columns despite its name. If several headers read "Status", the
        ' last one wins. If none does, col1 stays 0 and the fixed column is read.
        For row1 = 0 To gridControl.Cols - 1
            If gridControl.Cell(0, row1).Text = "Status" Then 'column 11
                col1 = row1
            End If
        Next
        For row1 = 1 To Me.gridControl.Rows - 1
            ' Rows with an empty column 1 are skipped. For example, filled rows with Open, Open,
            ' blank and "Deferred" add 2 to nOpen and 1 to nOther.
            If gridControl.Cell(row1, 1).Text <> "" Then
                szCri = gridControl.Cell(row1, col1).Text
                ' Matches are exact and case-sensitive, so "open" counts as other.
                If szCri = "Open" Then
                    nOpen += 1
                ElseIf szCri = "Close" Then
                    nClose += 1
                ElseIf szCri = "Pending" Then
                    nPending += 1
                ElseIf szCri = "Resolved" Then
                    nResolve += 1
                ElseIf gridControl.Cell(row1, col1).Text <> "" Then
                    nOther += 1
                End If
            End If

        Next
    End Function
#End Region
End Class
