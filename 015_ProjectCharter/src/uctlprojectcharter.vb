' Edits a project charter made of nine text fields and a FlexCell grid of deliverables, stores it
' as a pair of XML files in the document folder, and prints it as a PDF. init either loads the
' saved pair or resets the control through initControl. When not offline, SaveData writes the
' pair, zips it, locks the charter record and starts a chunked upload; Timer1_Tick waits for that
' upload to finish, then unzips the files on the server and releases the lock. The toolbar prints,
' loads a local pair or downloads the pair from the server. Every file name is built from
' szProjectID plus an extension field, so the grid file, the text-field file and the zip must
' share that ID for load, save and download to find each other.
Option Explicit On
Imports System
Imports System.IO
Imports System.Xml
Imports jaltavan
Imports jaltavan.SkinControls
Imports jaltavan.UploadFile
Imports jaltavan.Compress
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Public Class uctlprojectcharter
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Passed with every exception report to kpmslib.SendPCInfo.
    ''' </summary>
    Public bConnected As Boolean = False
    Public szProjectID As String
    Public szProjectName As String
    Public szDocPath As String
    Public szLoginID As String
    ''' <summary>
    ''' Only the value "Offline" is tested; any other value sends init and SaveData down the server
    ''' paths.
    ''' </summary>
    Public szCurrentMode As String
    ''' <summary>
    ''' Joined directly with "UploadFile.asmx" and "Uploads/", so it must end with a path separator.
    ''' </summary>
    Public szHttpPath As String
    Public culture1 As System.Globalization.CultureInfo
    Public res As System.Resources.ResourceManager
    Public resFile As String
    ''' <summary>
    ''' Holds five entries. Only index 3 is read here: "1" allows the first upload when no local
    ''' grid file exists yet.
    ''' </summary>
    Public szAccessRights(4) As String
    ''' <summary>
    ''' Assigned anew for each upload in SaveData and polled by Timer1_Tick. Timer1 is enabled only
    ''' after this has been assigned.
    ''' </summary>
    Private ws As BufferedUpload
    ''' <summary>
    ''' For project ID "P01" this gives the grid file "P01_charter.xml", szExtension2 gives
    ''' "P01_charter2.xml" for the text fields, and the zip is "P01_charter.zip".
    ''' </summary>
    Private szExtension As String = "_charter.xml"
    Private szExtension2 As String = "_charter2.xml"
    ''' <summary>
    ''' init loads or resets only when this is True; when False, the control keeps whatever it
    ''' already shows.
    ''' </summary>
    Public blRefresh As Boolean
    Private Sub uctlprojectcharter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub mnuAddrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridCharter.Selection.InsertRows()
    End Sub
    Private Sub mnuDeleterow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridCharter.Selection.DeleteByRow()
    End Sub
    ''' <summary>
    ''' Writes one CharterTable element under CharterRoot, with the nine text fields as attributes.
    ''' LoadCharter reads back these same attribute names, so a rename must be made in both methods.
    ''' The approval date is stored as the picker's display text.
    ''' </summary>
    Private Function WriteCharter(ByVal szFileName As String) As Boolean
        Try
            Dim newDoc As XmlDocument = XmlHelper.CreateXmlDocument()
            Dim xmlNode2 As XmlNode = newDoc.CreateElement("CharterRoot")
            Dim xmlNode As XmlNode = newDoc.AppendChild(xmlNode2)
            xmlNode2 = newDoc.CreateElement("CharterTable")
            XmlHelper.CreateAttribute(xmlNode2, "ProjectTitle", txtProjectTitle.Text)
            XmlHelper.CreateAttribute(xmlNode2, "ProjectManager", txtProjectManager.Text)
            XmlHelper.CreateAttribute(xmlNode2, "Objectives", txtObjectives.Text)
            XmlHelper.CreateAttribute(xmlNode2, "BusinessCases", txtBusinessCases.Text)
            XmlHelper.CreateAttribute(xmlNode2, "Methodology", txtMethodology.Text)
            XmlHelper.CreateAttribute(xmlNode2, "Standard", txtStandard.Text)
            XmlHelper.CreateAttribute(xmlNode2, "ApprovedBy", txtApprovedBy.Text)
            XmlHelper.CreateAttribute(xmlNode2, "DateofApproval", dtApproveddate.Text)
            XmlHelper.CreateAttribute(xmlNode2, "ProjectOwner", txtProjectOwner.Text)
            xmlNode.AppendChild(xmlNode2)
            newDoc.Save(szFileName)
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Reads the text fields from a file written by WriteCharter. GetAttributeArray gathers each
    ''' attribute across every CharterTable node, and the arrays it returns replace the pre-sized
    ''' ones. A missing file or a missing node raises an exception, which is caught and logged, and
    ''' the fields assigned before the failure keep their new values.
    ''' </summary>
    Private Function LoadCharter(ByVal szFileName As String) As Boolean
        Try
            Dim xmlDoc As XmlDocument = XmlHelper.CreateXmlDocument()
            Dim xmlnodelist As XmlNodeList
            Dim szTitles() As String = New String(1) {}
            Dim szProjectManagers() As String = New String(1) {}
            Dim szObjectives() As String = New String(1) {}
            Dim szCases() As String = New String(1) {}
            Dim szMethodology() As String = New String(1) {}
            Dim szStandard() As String = New String(1) {}
            Dim szApprovals() As String = New String(1) {}
            Dim szDates() As String = New String(1) {}
            Dim szOwners() As String = New String(1) {}
            xmlDoc.Load(szFileName)
            xmlnodelist = xmlDoc.SelectNodes("/CharterRoot/CharterTable")
            szTitles = XmlHelper.GetAttributeArray(xmlnodelist, "ProjectTitle")
            szProjectManagers = XmlHelper.GetAttributeArray(xmlnodelist, "ProjectManager")
            szObjectives = XmlHelper.GetAttributeArray(xmlnodelist, "Objectives")
            szCases = XmlHelper.GetAttributeArray(xmlnodelist, "BusinessCases")
            szMethodology = XmlHelper.GetAttributeArray(xmlnodelist, "Methodology")
            szStandard = XmlHelper.GetAttributeArray(xmlnodelist, "Standard")
            szApprovals = XmlHelper.GetAttributeArray(xmlnodelist, "ApprovedBy")
            szDates = XmlHelper.GetAttributeArray(xmlnodelist, "DateofApproval")
            szOwners = XmlHelper.GetAttributeArray(xmlnodelist, "ProjectOwner")
            ' Only the first CharterTable is used; any later ones are ignored.
            txtProjectTitle.Text = szTitles(0)
            txtProjectManager.Text = szProjectManagers(0)
            txtObjectives.Text = szObjectives(0)
            txtBusinessCases.Text = szCases(0)
            txtMethodology.Text = szMethodology(0)
            txtStandard.Text = szStandard(0)
            txtApprovedBy.Text = szApprovals(0)
            dtApproveddate.Text = szDates(0)
            txtProjectOwner.Text = szOwners(0)
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Polls the upload started by SaveData. It acts once the state becomes Complete or Failed, and
    ''' does nothing on ticks while the upload is still running.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If (ws.State = UploadState.Complete) Or (ws.State = UploadState.Failed) Then
            ' Disabled first, so a tick arriving while a message box below is open does not repeat
            ' the unzip and the unlock.
            Timer1.Enabled = False
            Dim szOutput1 As String
            Dim szOutput2 As String
            Dim szFileName1 As String = szProjectID + szExtension
            Dim szFileName2 As String = szProjectID + szExtension2

            Dim szZipFileName As String = szProjectID & "_charter.zip"
            Try
                ' Runs for a failed upload as well as a completed one. The server unzips the
                ' project's zip, and then mode 2 copies each XML file, with any error text
                ' returned in szOutput1 and shown.
                If kpmslib.UnCompressFile(szHttpPath, szZipFileName, szOutput1) Then
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szFileName1, szOutput1) Then
                        MessageBox.Show(szOutput1)
                    End If
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 2, szFileName2, szOutput1) Then
                        MessageBox.Show(szOutput1)
                    End If
                End If
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
            Cursor.Current = Cursors.Default
            ' Releases with "0" the lock that SaveData took with "1". The Success or Failure
            ' message appears only when this unlock call returns True.
            Dim blResult As Boolean = kpmslib.LockRecord("charter", "0", szHttpPath, szProjectID, szOutput2)
            If blResult Then
                MessageBox.Show(IIf(ws.State = UploadState.Complete, "Success", "Failure"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up the control for the current project. The download button is disabled offline. Both
    ''' modes then do the same thing: if the grid file exists and blRefresh is set, the grid and the
    ''' text fields are loaded; otherwise, if blRefresh is set, the control is reset.
    ''' </summary>
    Sub init()
        Try
            tsDownload.Enabled = IIf(szCurrentMode = "Offline", False, True)
            If szCurrentMode = "Offline" Then
                If File.Exists(szDocPath & "\" + szProjectID + szExtension) And blRefresh Then
                    gridCharter.LoadFromXML(szDocPath & "\" + szProjectID + szExtension)
                    ' The text fields come from the _charter2 file, so a grid file without its
                    ' partner leaves the fields as they were and logs the load error.
                    LoadCharter(szDocPath & "\" + szProjectID + szExtension2)
                Else
                    If blRefresh Then
                        initControl()
                    End If
                End If
                Exit Sub
            End If
            If File.Exists(szDocPath & "\" + szProjectID + szExtension) And blRefresh Then
                gridCharter.LoadFromXML(szDocPath & "\" + szProjectID + szExtension)
                LoadCharter(szDocPath & "\" + szProjectID + szExtension2)
            Else
                If blRefresh Then
                    initControl()
                End If
            End If
        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
    End Sub
    Private Sub AddRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddRowToolStripMenuItem.Click
        gridCharter.Selection.InsertRows()
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        gridCharter.Selection.DeleteByRow()
    End Sub
    ''' <summary>
    ''' Resets the grid to the five standard columns and blanks every text field.
    ''' </summary>
    Private Sub initControl()
        With gridCharter
            ' Unlocks and clears cells from row 1 and column 1 to the current last row and column.
            ' This uses the grid's size before Cols is changed below.
            .Range(1, 1, .Rows - 1, .Cols - 1).Locked = False
            .Range(1, 1, .Rows - 1, .Cols - 1).ClearAll()
            ' Six columns: column 0 is the fixed header column, and columns 1 to 5 hold the
            ' labelled data set below.
            .Cols = 6
            .DisplayFocusRect = False
            .ExtendLastCol = True
            .FixedRowColStyle = FlexCell.FixedRowColStyleEnum.OutlookStyle
            .DefaultFont = New Font("Tahoma", 8)
            .BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
            .BackColorFixed = Color.FromArgb(90, 158, 214)
            .BackColorFixedSel = Color.FromArgb(110, 180, 230)
            .BackColorBkg = Color.FromArgb(90, 158, 214)
            .BackColor1 = Color.FromArgb(231, 235, 247)
            .BackColor2 = Color.FromArgb(239, 243, 255)
            .CellBorderColorFixed = Color.Black 'RGB(0, 0, 0)
            .GridColor = Color.FromArgb(148, 190, 231)

            .Cell(0, 1).Text = "Item No."
            .Cell(0, 2).Text = "Description"
            .Cell(0, 3).Text = "Deliverables"
            .Cell(0, 4).Text = "Expected Completion Date"
            .Cell(0, 5).Text = "Remarks"
            .Column(1).CellType = FlexCell.CellTypeEnum.Text
            .Column(2).CellType = FlexCell.CellTypeEnum.Text
            .Column(3).CellType = FlexCell.CellTypeEnum.Text
            .Column(4).CellType = FlexCell.CellTypeEnum.Date
            .Column(5).CellType = FlexCell.CellTypeEnum.Text

            .Column(1).Width = 70
            .Column(2).Width = 70
            .Column(3).Width = 100
            .Column(4).Width = 130
            .Column(5).Width = 280
        End With
        txtProjectTitle.Text = ""
        txtProjectManager.Text = ""
        txtObjectives.Text = ""
        txtBusinessCases.Text = ""
        txtMethodology.Text = ""
        txtStandard.Text = ""
        txtApprovedBy.Text = ""
        dtApproveddate.Text = ""
        txtProjectOwner.Text = ""
    End Sub
    ''' <summary>
    ''' Saves the charter. Offline it writes the two XML files only. Online it also zips them and
    ''' uploads them; that upload finishes asynchronously in Timer1_Tick, after this method has
    ''' returned.
    ''' </summary>
    Public Function SaveData() As Object
        Dim blResult As Boolean
        Dim szOutput As String
        Dim szError1 As String
        Dim szFiles(1) As String
        Dim szFileName As String
        Dim szFileName1 As String
        Dim szFileName2 As String
        ' The order of szFiles fixes the order in which CompressFiles receives the two files.
        szFileName1 = szDocPath.Trim() & "\" & szProjectID + szExtension
        szFileName2 = szDocPath.Trim() & "\" & szProjectID + szExtension2
        szFiles(0) = szFileName1
        szFiles(1) = szFileName2
        szFileName = szDocPath.Trim() & "\" & szProjectID & "_charter.zip"
        Try
            If szCurrentMode = "Offline" Then
                blResult = gridCharter.ExportToXML(szFileName1)
                WriteCharter(szFileName2)
            Else
                'save to HDD, lock and upload file
                If File.Exists(szFileName1) Then
                    ' This branch is taken when a grid file is already on disk; it makes no
                    ' access-right check, unlike the branch for a first save.
                    blResult = gridCharter.ExportToXML(szFileName1)
                    WriteCharter(szFileName2)
                    Try
                        Dim cmpHelper As New CompressionHelper()
                        Dim arrBits As Byte()
                        ' CompressFiles takes both paths and returns the zip's bytes, which
                        ' overwrite any earlier zip at szFileName.
                        arrBits = cmpHelper.CompressFiles(szFiles)
                        Dim fs As New FileStream(szFileName, FileMode.Create)
                        fs.Write(arrBits, 0, arrBits.Length)
                        fs.Close()
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                        ' A zip that cannot be built ends the save before any lock is taken.
                        MessageBox.Show(res.GetString("UnableSaveCharter", culture1))
                        Exit Function
                    End Try
                    Try
                        ' Locks the charter record before uploading, so that Timer1_Tick or the
                        ' Catch below can release it.
                        blResult = kpmslib.LockRecord("charter", "1", szHttpPath, szProjectID, szOutput)
                        ' Only the output "Lock" stops the save; any other lock failure continues
                        ' to the upload.
                        If Not blResult And szOutput = "Lock" Then
                            MessageBox.Show(res.GetString("CharterRecordLock", culture1))
                            Exit Function
                        End If
                        ' This overwrites the lock result, so the failure check at the end
                        ' reflects this upload call.
                        blResult = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFileName1, szOutput)
                        ws = New BufferedUpload()
                        ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                        ' At 64000 bytes per chunk, a 150000-byte zip goes up in three chunks:
                        ' 64000, 64000 and 22000 bytes.
                        ws.ChunkSize = 64000
                        ws.BeginUploadChunks(szFileName)
                        Cursor.Current = Cursors.WaitCursor
                        ' Timer1_Tick now polls the upload state until it ends.
                        Timer1.Enabled = True
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                        blResult = False
                        ' Releases the lock if anything between the lock and the start of the
                        ' upload throws.
                        kpmslib.LockRecord("charter", "0", szHttpPath, szProjectID, szOutput)
                    End Try
                Else
                    Try
                        'Upload
                        If szAccessRights(3) = "1" Then
                            ' A first online save, with no local grid file yet, is allowed only
                            ' when access right 3 is "1".
                            blResult = gridCharter.ExportToXML(szFileName1)
                            WriteCharter(szFileName2)
                            Try
                                Dim cmpHelper As New CompressionHelper()
                                Dim arrBits As Byte()
                                arrBits = cmpHelper.CompressFiles(szFiles)
                                Dim fs As New FileStream(szFileName, FileMode.Create)
                                fs.Write(arrBits, 0, arrBits.Length)
                                fs.Close()
                            Catch ex As Exception
                                ' Here a compression error is only logged, and the upload
                                ' continues with whatever zip is on disk.
                                kpmslib.SendPCInfo(bConnected, ex.ToString)
                            End Try
                            blResult = kpmslib.UploadDataFile(szHttpPath, szProjectID, szFileName1, szError1)
                            ws = New BufferedUpload()
                            ws.ServiceURL = szHttpPath + "UploadFile.asmx"
                            ws.ChunkSize = 64000
                            ws.BeginUploadChunks(szFileName)
                            Cursor.Current = Cursors.WaitCursor
                            Timer1.Enabled = True
                        Else
                            MessageBox.Show(res.GetString("NoRightSaveCharter", culture1))
                            Exit Function
                        End If
                    Catch ex As Exception
                        kpmslib.SendPCInfo(bConnected, ex.ToString)
                    End Try
                End If
            End If
            ' blResult holds the last value assigned: the grid export offline, or the data-file
            ' upload online. The early exits above skip this message.
            If Not blResult Then
                MessageBox.Show(res.GetString("UnableSaveCharter", culture1))
            End If
        Catch
            ' Any exception that escapes the branches above shows the generic failure text; if
            ' even the resource lookup fails, that error is logged instead.
            Try
                Dim szMsg As String
                szMsg = res.GetString("UnableSaveCharter", culture1)
                MessageBox.Show(szMsg)
            Catch ex As Exception
                kpmslib.SendPCInfo(bConnected, ex.ToString)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Dispatches on the position of the clicked toolbar item: 0 prints, 1 loads a local pair and 2
    ''' downloads the pair from the server. Reordering the toolbar items changes which action runs.
    ''' </summary>
    Private Sub tsCharter_ItemClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsCharter.ItemClicked
        Dim nIndex As Integer
        Dim szFiles(1) As String
        Dim szFileName1 As String
        Dim szFileName2 As String
        szFileName1 = szDocPath.Trim() & "\" & szProjectID + szExtension
        szFileName2 = szDocPath.Trim() & "\" & szProjectID + szExtension2
        szFiles(0) = szFileName1
        szFiles(1) = szFileName2
        Dim szFileName As String
        szFileName = szProjectID & "_charter.zip"
        nIndex = tsCharter.Items.IndexOf(e.ClickedItem)
        Select Case nIndex
            Case 0
                PrintCharter()
            Case 1
                ' Only grid files can be picked; the text-field file is then derived from the
                ' chosen name.
                OpenFileDialog1.Filter = "(*_charter.xml)|*_charter.xml"
                OpenFileDialog1.DefaultExt = ".xml"
                OpenFileDialog1.InitialDirectory = szDocPath
                If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    szFileName1 = OpenFileDialog1.FileName
                    If File.Exists(szFileName1) Then
                        gridCharter.LoadFromXML(szFileName1)
                        ' The text fields come from the _charter2.xml saved beside the picked file.
                        LoadCharter(szFileName1.Substring(0, szFileName1.Length - szExtension.Length) & szExtension2)
                    Else
                        MessageBox.Show(res.GetString("CharterFileNotExist", culture1))
                    End If
                End If
            Case 2
                Try
                    Dim downFile As Net.WebClient
                    Dim szFileURL1 As String
                    Dim szFileURL2 As String
                    Dim szOutput As String
                    downFile = New Net.WebClient()
                    ' Mode 4 returns in szOutput the name under which the server makes the project
                    ' file available in its Uploads folder. A failure shows that text and stops
                    ' before the second file.
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID + szExtension, szOutput) Then
                        MessageBox.Show(szOutput)
                        Exit Sub
                    End If
                    szFileURL1 = szHttpPath + "Uploads/" + szOutput
                    downFile.DownloadFile(szFileURL1, szFileName1)
                    ' Mode 5 is called after the download, with the name that mode 4 returned,
                    ' passed in and received in the same variable.
                    Call kpmslib.CopyFileToFolder(szHttpPath, 5, szOutput, szOutput)
                    If Not kpmslib.CopyFileToFolder(szHttpPath, 4, szProjectID + szExtension2, szOutput) Then
                        MessageBox.Show(szOutput)
                        Exit Sub
                    End If
                    szFileURL2 = szHttpPath + "Uploads/" + szOutput
                    downFile.DownloadFile(szFileURL2, szFileName2)
                    Call kpmslib.CopyFileToFolder(szHttpPath, 5, szOutput, szOutput)
                Catch ex As Exception
                    kpmslib.SendPCInfo(bConnected, ex.ToString)
                End Try
                ' Runs even when the download failed, so an existing local copy is loaded in that
                ' case.
                If File.Exists(szFileName1) Then
                    gridCharter.LoadFromXML(szFileName1)
                    LoadCharter(szFileName2)
                Else
                    MessageBox.Show(res.GetString("CharterFileNotExist", culture1))
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Builds a PDF of two text pages followed by the grid's own pages, saves it to a temp file and
    ''' opens it.
    ''' </summary>
    Private Sub PrintCharter()
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim szOutput As String
            Dim i As Integer
            Dim outputDoc As New PdfSharp.Pdf.PdfDocument
            Dim font As New PdfSharp.Drawing.XFont("Times", 10, PdfSharp.Drawing.XFontStyleEx.Bold)
            Dim page As PdfSharp.Pdf.PdfPage = outputDoc.AddPage()
            Dim gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
            Dim tf As PdfSharp.Drawing.Layout.XTextFormatter = New PdfSharp.Drawing.Layout.XTextFormatter(gfx)
            szOutput = "Project Charter"
            ' Both heading lines use the bold font inside a rectangle covering the whole page,
            ' centred at the top and at the left edge respectively.
            gfx.DrawString(szOutput, font, XBrushes.Black, New XRect(0, 0, page.Width, page.Height), XStringFormats.TopCenter)
            gfx.DrawString("Date : " & Now.ToShortDateString, font, XBrushes.Black, New XRect(0, 0, page.Width, page.Height), XStringFormats.TopLeft)
            szOutput = "Project Title: " & vbNewLine & txtProjectTitle.Text
            ' Every box after the headings uses the regular font.
            font = New XFont("Times", 10, XFontStyleEx.Regular)
            ' XRect takes x, y, width and height in points from the top-left corner. Page 1 has a
            ' 2-by-2 layout of 250x220 boxes at x 20 and 300 and y 100 and 400. XTextFormatter
            ' wraps the text inside each box.
            Dim r As New XRect(20, 100, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            szOutput = "Project Manager: " & vbNewLine & txtProjectManager.Text
            r = New XRect(300, 100, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            szOutput = "Project Objectives: " & vbNewLine & txtObjectives.Text
            r = New XRect(20, 400, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            szOutput = "Project Owner: " & vbNewLine & txtProjectOwner.Text
            r = New XRect(300, 400, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)

            ' The second page gets its own graphics and formatter, because each is bound to a
            ' single page.
            page = outputDoc.AddPage()
            gfx = XGraphics.FromPdfPage(page)
            tf = New XTextFormatter(gfx)

            szOutput = "Project Methodology: " & vbNewLine & txtMethodology.Text
            r = New XRect(20, 100, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            szOutput = "Project Standard: " & vbNewLine & txtStandard.Text
            r = New XRect(300, 100, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            szOutput = "Business Cases: " & vbNewLine & txtBusinessCases.Text
            r = New XRect(20, 400, 250, 220)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            szOutput = "Approved By: " & txtApprovedBy.Text & vbNewLine & "Date of approval: " & dtApproveddate.Text & vbNewLine & "Project Owner: " & txtProjectOwner.Text
            ' The approval summary spans both columns, in a 500x180 box placed below the two rows.
            r = New XRect(20, 650, 500, 180)
            gfx.DrawRectangle(XBrushes.SeaShell, r)
            tf.Alignment = XParagraphAlignment.Left
            tf.DrawString(szOutput, font, XBrushes.Black, r, XStringFormats.TopLeft)
            ' GetTempFileName creates an empty temporary file and returns its path; appending
            ' ".pdf" gives a separate path for the grid export.
            Dim szTempFile As String = System.IO.Path.GetTempFileName & ".pdf"

            gridCharter.PageSetup.PrintFixedRow = True
            gridCharter.PageSetup.PrintFixedColumn = True
            gridCharter.PageSetup.PrintGridLines = True
            ' The grid is exported landscape, with its fixed row, fixed column and grid lines,
            ' before its pages are merged in.
            gridCharter.PageSetup.Landscape = True
            gridCharter.ExportToPDF(szTempFile)
            ' Import mode is what allows these pages to be added to a different document.
            Dim inputDocument As PdfDocument = PdfReader.Open(szTempFile, PdfDocumentOpenMode.Import)
            For i = 0 To inputDocument.PageCount - 1
                Dim page2 As PdfPage = inputDocument.Pages(i)
                outputDoc.AddPage(page2)
            Next
            ' A second temp path is used so the merged output does not overwrite the grid export
            ' it was built from.
            szTempFile = System.IO.Path.GetTempFileName & ".pdf"
            outputDoc.Save(szTempFile)
            ' Opens the PDF with the program registered for .pdf files.
            System.Diagnostics.Process.Start(szTempFile)


        Catch ex As Exception
            kpmslib.SendPCInfo(bConnected, ex.ToString)
        End Try
        ' Runs after the Catch as well, so the wait cursor is cleared even when building the PDF
        ' fails.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Inserts columns at the selection, then names and types them from frmAddColumnName. The
    ''' header text goes into row 0 of the selection's last column.
    ''' </summary>
    Private Sub AddColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddColumnToolStripMenuItem.Click
        gridCharter.Selection.InsertCols()

        Dim dlg As New frmAddColumnName
        dlg.ShowDialog()
        If dlg.szColumnName <> "" Then
            gridCharter.Cell(0, gridCharter.Selection.LastCol).Text = dlg.szColumnName
            ' "t" gives text, "d" gives date and "n" gives number. Any other code keeps the name
            ' but leaves the cell type unchanged.
            Select Case dlg.szType
                Case "t"
                    gridCharter.Selection.CellType = FlexCell.CellTypeEnum.Text
                Case "d"
                    gridCharter.Selection.CellType = FlexCell.CellTypeEnum.Date
                Case "n"
                    gridCharter.Selection.CellType = FlexCell.CellTypeEnum.Number
                    ' Number columns also get a numeric mask, with the decimal count the dialog
                    ' returns; for example, nDec 2 allows two decimal places.
                    gridCharter.Column(gridCharter.Selection.LastCol).Mask = FlexCell.MaskEnum.Numeric
                    gridCharter.Column(gridCharter.Selection.LastCol).DecimalLength = dlg.nDec
            End Select

        Else
            ' An empty name removes the selected columns again, so an unnamed dialog leaves the
            ' grid as it was.
            gridCharter.Selection.DeleteByCol()
        End If
    End Sub

    Private Sub DeleteColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteColumnToolStripMenuItem.Click
        ' The "Item No." column cannot be deleted; any other header allows DeleteByCol on the
        ' selection.
        If gridCharter.Cell(0, gridCharter.Selection.LastCol).Text <> "Item No." Then
            gridCharter.Selection.DeleteByCol()
        End If
    End Sub
    ''' <summary>
    ''' Returns "Not approved yet" when the approver field is empty; otherwise it returns "Approved
    ''' by A at " followed by the picker's date converted to UTC.
    ''' </summary>
    Function GetApproval() As String
        If txtApprovedBy.Text = "" Then
            GetApproval = "Not approved yet"
        Else
            ' Concatenation turns the UTC date into text in the current culture's default date
            ' format.
            GetApproval = "Approved by " & txtApprovedBy.Text & " at " & dtApproveddate.Value.ToUniversalTime()
        End If
    End Function

End Class
