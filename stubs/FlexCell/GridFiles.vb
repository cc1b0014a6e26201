' Stand-in for the outside FlexCell grid control, which can't be had. Written from the program's
' calls: the grid's data file (ExportToXML / LoadFromXML), the workbook export (through the
' MiniExcel package), the PDF export (through PDFsharp) and the print preview.
'
' The data file is this stand-in's own XML:
'   <FlexCell.NET Rows=".." Cols=".." FixedRows=".." FixedCols=".." FrozenCols="..">
'     <Columns><Column Index Width CellType Mask DecimalLength Locked Alignment UserSortIndicator>
'       <Item>combo-box choice</Item>...</Column>...</Columns>
'     <Rows><Row Index Locked="True"/>...</Rows>                  (locked rows only)
'     <Cells><Cell Row Col [Locked] [BackColor] [Mask] [WrapText]>text</Cell>...</Cells>
'     <Merges><Merge Row1 Col1 Row2 Col2/>...</Merges>
'   </FlexCell.NET>
' A cell is written when it shows text (GetCellText included) or has settings of its own.
Imports System.Globalization
Imports System.Xml
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Partial Public Class Grid

    ' Writes the grid to fileName; False when the file can't be written.
    Public Function ExportToXML(ByVal fileName As String) As Boolean
        CommitEdit()
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        Try
            Using w As XmlWriter = XmlWriter.Create(fileName, New XmlWriterSettings With {.Indent = True})
                w.WriteStartElement("FlexCell.NET")
                w.WriteAttributeString("Rows", Rows.ToString(inv))
                w.WriteAttributeString("Cols", Cols.ToString(inv))
                w.WriteAttributeString("FixedRows", mFixedRows.ToString(inv))
                w.WriteAttributeString("FixedCols", mFixedCols.ToString(inv))
                w.WriteAttributeString("FrozenCols", mFrozenCols.ToString(inv))
                w.WriteStartElement("Columns")
                For c As Integer = 0 To Cols - 1
                    Dim col As GridColumn = mColList(c)
                    w.WriteStartElement("Column")
                    w.WriteAttributeString("Index", c.ToString(inv))
                    w.WriteAttributeString("Width", col.Width.ToString(inv))
                    w.WriteAttributeString("CellType", col.CellType.ToString())
                    w.WriteAttributeString("Mask", col.Mask.ToString())
                    w.WriteAttributeString("DecimalLength", col.DecimalLength.ToString(inv))
                    w.WriteAttributeString("Locked", col.Locked.ToString())
                    w.WriteAttributeString("Alignment", col.Alignment.ToString())
                    w.WriteAttributeString("UserSortIndicator", col.UserSortIndicator.ToString())
                    If col.Combo IsNot Nothing Then
                        For Each item As Object In col.Combo.Items
                            w.WriteElementString("Item", Convert.ToString(item))
                        Next
                    End If
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteStartElement("Rows")
                For r As Integer = 0 To Rows - 1
                    If mRowList(r).Locked Then
                        w.WriteStartElement("Row")
                        w.WriteAttributeString("Index", r.ToString(inv))
                        w.WriteAttributeString("Locked", "True")
                        w.WriteEndElement()
                    End If
                Next
                w.WriteEndElement()
                w.WriteStartElement("Cells")
                For r As Integer = 0 To Rows - 1
                    For c As Integer = 0 To Cols - 1
                        Dim d As CellData = mRowList(r).Cells(c)
                        Dim text As String = ShownText(r, c)
                        If text = "" AndAlso Not d.Locked AndAlso d.BackColor.IsEmpty AndAlso Not d.Mask.HasValue AndAlso Not d.WrapText Then Continue For
                        w.WriteStartElement("Cell")
                        w.WriteAttributeString("Row", r.ToString(inv))
                        w.WriteAttributeString("Col", c.ToString(inv))
                        If d.Locked Then w.WriteAttributeString("Locked", "True")
                        If Not d.BackColor.IsEmpty Then w.WriteAttributeString("BackColor", ColorTranslator.ToHtml(d.BackColor))
                        If d.Mask.HasValue Then w.WriteAttributeString("Mask", d.Mask.Value.ToString())
                        If d.WrapText Then w.WriteAttributeString("WrapText", "True")
                        w.WriteString(text)
                        w.WriteEndElement()
                    Next
                Next
                w.WriteEndElement()
                w.WriteStartElement("Merges")
                For Each m As MergeArea In mMerges
                    w.WriteStartElement("Merge")
                    w.WriteAttributeString("Row1", m.R1.ToString(inv))
                    w.WriteAttributeString("Col1", m.C1.ToString(inv))
                    w.WriteAttributeString("Row2", m.R2.ToString(inv))
                    w.WriteAttributeString("Col2", m.C2.ToString(inv))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Replaces the grid's size, columns, locks, cells and merges with those in the file.
    Public Sub LoadFromXML(ByVal fileName As String)
        Dim doc As New XmlDocument
        Using stream As System.IO.Stream = System.IO.File.OpenRead(fileName)
            doc.Load(stream)
        End Using
        Dim root As XmlElement = doc.DocumentElement
        CancelEdit()
        mRowList.Clear()
        mColList.Clear()
        mMerges.Clear()
        mFixedRows = Number(root, "FixedRows")
        mFixedCols = Number(root, "FixedCols")
        mFrozenCols = Number(root, "FrozenCols")
        mTopRow = 0
        mLeftCol = 0
        Cols = Number(root, "Cols")
        Rows = Number(root, "Rows")
        For Each n As XmlElement In root.SelectNodes("Columns/Column")
            Dim col As GridColumn = Column(Number(n, "Index"))
            col.Width = Number(n, "Width")
            col.CellType = CType([Enum].Parse(GetType(CellTypeEnum), n.GetAttribute("CellType")), CellTypeEnum)
            col.Mask = CType([Enum].Parse(GetType(MaskEnum), n.GetAttribute("Mask")), MaskEnum)
            col.DecimalLength = Number(n, "DecimalLength")
            col.Locked = Boolean.Parse(n.GetAttribute("Locked"))
            col.Alignment = CType([Enum].Parse(GetType(AlignmentEnum), n.GetAttribute("Alignment")), AlignmentEnum)
            col.UserSortIndicator = CType([Enum].Parse(GetType(SortIndicatorEnum), n.GetAttribute("UserSortIndicator")), SortIndicatorEnum)
            Dim items As XmlNodeList = n.SelectNodes("Item")
            If items.Count > 0 Then
                col.Combo = New GridComboBox
                For Each item As XmlNode In items
                    col.Combo.Items.Add(item.InnerText)
                Next
            End If
        Next
        For Each n As XmlElement In root.SelectNodes("Rows/Row")
            Row(Number(n, "Index")).Locked = True
        Next
        For Each n As XmlElement In root.SelectNodes("Cells/Cell")
            Dim d As CellData = CellAt(Number(n, "Row"), Number(n, "Col"))
            If d Is Nothing Then Continue For
            d.Text = n.InnerText
            d.Locked = n.HasAttribute("Locked")
            d.WrapText = n.HasAttribute("WrapText")
            If n.HasAttribute("BackColor") Then d.BackColor = ColorTranslator.FromHtml(n.GetAttribute("BackColor"))
            If n.HasAttribute("Mask") Then d.Mask = CType([Enum].Parse(GetType(MaskEnum), n.GetAttribute("Mask")), MaskEnum)
        Next
        For Each n As XmlElement In root.SelectNodes("Merges/Merge")
            mMerges.Add(New MergeArea With {.R1 = Number(n, "Row1"), .C1 = Number(n, "Col1"), .R2 = Number(n, "Row2"), .C2 = Number(n, "Col2")})
        Next
        SelectBlock(mFixedRows, mFixedCols, mFixedRows, mFixedCols)
    End Sub

    Private Shared Function Number(ByVal n As XmlElement, ByVal name As String) As Integer
        Return Integer.Parse(n.GetAttribute(name), CultureInfo.InvariantCulture)
    End Function

    ' Writes the shown texts as a workbook (xlsx content, whatever the file's extension), with
    ' the fixed rows and the fixed columns when asked. Number cells go as numbers.
    Public Sub ExportToExcel(ByVal fileName As String, ByVal exportFixedRow As Boolean, ByVal exportFixedCol As Boolean)
        CommitEdit()
        Dim sheet As New List(Of Dictionary(Of String, Object))
        For r As Integer = If(exportFixedRow, 0, mFixedRows) To Rows - 1
            Dim line As New Dictionary(Of String, Object)
            For c As Integer = If(exportFixedCol, 0, mFixedCols) To Cols - 1
                Dim text As String = ShownText(r, c)
                Dim value As Double
                If r >= mFixedRows AndAlso IsNumeric(r, c) AndAlso Double.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, value) Then
                    line("C" & c) = value
                Else
                    line("C" & c) = text
                End If
            Next
            sheet.Add(line)
        Next
        MiniExcelLibs.MiniExcel.SaveAs(fileName, sheet, printHeader:=False, excelType:=MiniExcelLibs.ExcelType.XLSX, overwriteFile:=True)
    End Sub

    ' Writes the grid as a table on A4 pages, PageSetup deciding orientation, fixed row and
    ' column and grid lines. The columns are shrunk to the page width when wider.
    Public Sub ExportToPDF(ByVal fileName As String)
        CommitEdit()
        Dim doc As New PdfDocument
        Dim cols As List(Of Integer) = PrintColumns()
        Dim first As PdfPage = NewPdfPage(doc)
        Const margin As Single = 36
        Dim pageW As Single = CSng(first.Width.Point), pageH As Single = CSng(first.Height.Point)
        Dim scale As Single = Math.Min(0.75F, (pageW - 2 * margin) / Math.Max(1, cols.Sum(Function(c) mColList(c).Width)))
        Dim font As New XFont(mFont.Name, Math.Max(4, mFont.SizeInPoints * scale / 0.75), XFontStyleEx.Regular)
        Dim pen As New XPen(XColors.Gray, 0.5)
        Dim pages As List(Of List(Of Integer)) = PrintPages(scale, pageH - 2 * margin)
        For i As Integer = 0 To pages.Count - 1
            Using gfx As XGraphics = XGraphics.FromPdfPage(If(i = 0, first, NewPdfPage(doc)))
                DrawPage(pages(i), cols, New PointF(margin, margin), scale,
                    Sub(rc, color) gfx.DrawRectangle(New XSolidBrush(XColor.FromArgb(color.A, color.R, color.G, color.B)), ToX(rc)),
                    Sub(rc, text, center)
                        Dim state As XGraphicsState = gfx.Save()
                        gfx.IntersectClip(ToX(rc))
                        rc.Inflate(-2, 0)
                        gfx.DrawString(text, font, XBrushes.Black, ToX(rc), If(center, XStringFormats.Center, XStringFormats.CenterLeft))
                        gfx.Restore(state)
                    End Sub,
                    Sub(rc) gfx.DrawRectangle(pen, ToX(rc)))
            End Using
        Next
        doc.Save(fileName)
    End Sub

    Private Function NewPdfPage(ByVal doc As PdfDocument) As PdfPage
        Dim page As PdfPage = doc.AddPage()
        page.Size = PdfSharp.PageSize.A4
        If mPageSetup.Landscape Then page.Orientation = PdfSharp.PageOrientation.Landscape
        Return page
    End Function

    Private Shared Function ToX(ByVal rc As RectangleF) As XRect
        Return New XRect(rc.X, rc.Y, rc.Width, rc.Height)
    End Function

    ' Shows the grid's pages in a print preview, laid out as for the PDF.
    Public Sub PrintPreview()
        CommitEdit()
        Using doc As New Printing.PrintDocument, dlg As New PrintPreviewDialog
            Dim cols As List(Of Integer) = PrintColumns()
            Dim pages As List(Of List(Of Integer)) = Nothing
            Dim index As Integer, scale As Single
            Dim font As Font = Nothing
            doc.DefaultPageSettings.Landscape = mPageSetup.Landscape
            AddHandler doc.BeginPrint, Sub() pages = Nothing
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As Printing.PrintPageEventArgs)
                    Dim m As Rectangle = e.MarginBounds
                    If pages Is Nothing Then
                        scale = Math.Min(100.0F / 96, m.Width / CSng(Math.Max(1, cols.Sum(Function(c) mColList(c).Width))))
                        pages = PrintPages(scale, m.Height)
                        font = New Font(mFont.FontFamily, Math.Max(4, mFont.SizeInPoints * scale * 96 / 100), mFont.Style)
                        index = 0
                    End If
                    Dim g As Graphics = e.Graphics
                    ' Mono's printer graphics draw text in points whatever the page unit: the page is
                    ' drawn in points, scaled from hundredths of an inch, each page anew as the transform stays
                    ' from page to page. A preview is drawn as it is.
                    If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not doc.PrintController.IsPreview Then
                        g.PageUnit = GraphicsUnit.Point
                        g.ResetTransform()
                        g.ScaleTransform(0.72F, 0.72F)
                    End If
                    DrawPage(pages(index), cols, New PointF(m.Left, m.Top), scale,
                        Sub(rc, color)
                            Using b As New SolidBrush(color)
                                g.FillRectangle(b, rc)
                            End Using
                        End Sub,
                        Sub(rc, text, center)
                            Using sf As New StringFormat(StringFormatFlags.NoWrap)
                                sf.LineAlignment = StringAlignment.Center
                                sf.Alignment = If(center, StringAlignment.Center, StringAlignment.Near)
                                sf.Trimming = StringTrimming.EllipsisCharacter
                                g.DrawString(text, font, Brushes.Black, rc, sf)
                            End Using
                        End Sub,
                        Sub(rc) g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height))
                    index += 1
                    e.HasMorePages = index < pages.Count
                End Sub
            dlg.Document = doc
            ' Mono's preview leaves the Print button, its tool bar's first, to do nothing: it
            ' prints the document on the default printer in place of the preview's controller.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                For Each bar As ToolBar In dlg.Controls.OfType(Of ToolBar)()
                    AddHandler bar.ButtonClick,
                        Sub(sender As Object, e As ToolBarButtonClickEventArgs)
                            If e.Button IsNot bar.Buttons(0) Then Return
                            doc.PrintController = New Printing.StandardPrintController
                            doc.Print()
                        End Sub
                Next
            End If
            dlg.ShowDialog()
        End Using
    End Sub

    Private Function PrintColumns() As List(Of Integer)
        Dim first As Integer = If(mPageSetup.PrintFixedColumn, 0, Math.Min(mFixedCols, Cols))
        Return Enumerable.Range(first, Cols - first).Where(Function(c) mColList(c).Width > 0).ToList()
    End Function

    ' The rows of each page: the fixed rows when printed, then as many others as fit.
    Private Function PrintPages(ByVal scale As Single, ByVal height As Single) As List(Of List(Of Integer))
        Dim head As List(Of Integer) = Enumerable.Range(0, If(mPageSetup.PrintFixedRow, Math.Min(mFixedRows, Rows), 0)).ToList()
        Dim fit As Integer = Math.Max(1, CInt(Math.Floor(height / (mRowHeight * scale))) - head.Count)
        Dim pages As New List(Of List(Of Integer))
        Dim r As Integer = Math.Min(mFixedRows, Rows)
        Do
            Dim page As New List(Of Integer)(head)
            page.AddRange(Enumerable.Range(r, Math.Min(fit, Rows - r)))
            pages.Add(page)
            r += fit
        Loop While r < Rows
        Return pages
    End Function

    ' Draws one page of cells from origin, one pixel being scale units: fill paints a cell's
    ' back, write its text (centred or not) and frame its grid lines.
    Private Sub DrawPage(ByVal rows As List(Of Integer), ByVal cols As List(Of Integer), ByVal origin As PointF, ByVal scale As Single,
                         ByVal fill As Action(Of RectangleF, Color), ByVal write As Action(Of RectangleF, String, Boolean), ByVal frame As Action(Of RectangleF))
        Dim h As Single = mRowHeight * scale
        Dim y As Single = origin.Y
        For Each r As Integer In rows
            Dim x As Single = origin.X
            For Each c As Integer In cols
                Dim rect As New RectangleF(x, y, mColList(c).Width * scale, h)
                x += rect.Width
                Dim m As MergeArea = MergeAt(r, c)
                If m IsNot Nothing Then
                    If r <> m.R1 OrElse c <> m.C1 Then Continue For
                    rect.Width = cols.Where(Function(k) k >= m.C1 AndAlso k <= m.C2).Sum(Function(k) mColList(k).Width) * scale
                    rect.Height = rows.Where(Function(k) k >= m.R1 AndAlso k <= m.R2).Count() * h
                End If
                Dim fixedCell As Boolean = r < mFixedRows OrElse c < mFixedCols
                Dim d As CellData = CellAt(r, c)
                If fixedCell Then
                    fill(rect, BackColorFixed)
                ElseIf Not d.BackColor.IsEmpty Then
                    fill(rect, d.BackColor)
                End If
                Dim text As String = ShownText(r, c)
                If fixedCell AndAlso c = 0 AndAlso r >= mFixedRows AndAlso DisplayRowNumber AndAlso text = "" Then text = r.ToString()
                If Not fixedCell AndAlso Column(c).CellType = CellTypeEnum.CheckBox Then text = If(text = "1", "X", "")
                If text <> "" Then write(rect, text, fixedCell OrElse Column(c).Alignment <> AlignmentEnum.LeftMiddle)
                If mPageSetup.PrintGridLines Then frame(rect)
            Next
            y += h
        Next
    End Sub
End Class
