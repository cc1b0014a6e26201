Imports System.Drawing.Printing
Imports DlhSoft.ProjectManagement.Framework
Imports jaltavan.pert
Imports jaltavan.PrintControl
Imports Xunit

' Part 010: previewing a control larger than one page through PrintDocumentForm and its
' PrintDocumentComponent. Needs a default printer (CUPS) and an X display.
Public Class PrintControlTests

    ' Page images are 1/100 inch per pixel: margins of 100 leave the header and footer in the
    ' top and bottom 100 pixels, where the control itself is never drawn.
    Private Const Band As Integer = 100

    Private Class Preview
        Public Host As Form
        Public Form As PrintDocumentForm
        Public Settings As PrintDocumentSettings
        Public Document As PrintDocument
    End Class

    ' A panel showing 400 x 300 of a 400 x 3000 label, opened in the print preview form.
    Private Shared Function OpenPreview() As Preview
        Dim p As New Preview
        p.Host = New Form With {.Size = New Size(500, 400)}
        Dim panel As New Panel With {.Size = New Size(400, 300), .BackColor = Color.White}
        panel.Controls.Add(New Label With {.AutoSize = False, .Bounds = New Rectangle(0, 0, 400, 3000), .Text = "Team", .BackColor = Color.Yellow})
        p.Host.Controls.Add(panel)
        p.Host.Show()
        p.Form = New PrintDocumentForm(panel)
        For Each c As Control In p.Form.Controls
            If TypeOf c Is PropertyGrid Then p.Settings = CType(CType(c, PropertyGrid).SelectedObject, PrintDocumentSettings)
            If TypeOf c Is PrintPreviewControl Then p.Document = CType(c, PrintPreviewControl).Document
        Next
        p.Settings.HeaderText = "Project team"
        p.Settings.HeaderColor = Color.Red
        p.Settings.FooterText = "Confidential"
        p.Settings.FooterColor = Color.Lime
        p.Settings.PageNumberColor = Color.Blue
        p.Settings.DatePlacement = TextPlacement.None
        Return p
    End Function

    Private Shared Sub Close(p As Preview)
        p.Form.Close()
        p.Form.Dispose()
        p.Host.Close()
        p.Host.Dispose()
    End Sub

    <Fact>
    Public Sub PreviewPagesATallControlWithHeaderFooterAndPageNumbers()
        Dim p = OpenPreview()
        Try
            ' 3000 pixels on pages of 969 (A4) or 900 (Letter), each next page 10 back.
            Dim pages = RenderPages(p.Document)
            Assert.Equal(4, pages.Length)
            ' The control is printed with the controls on it (the yellow label).
            Assert.NotEmpty(Pixels(pages(0), Color.Yellow, pages(0).Height \ 2, pages(0).Height \ 2 + 1, 0, pages(0).Width))
            Dim numbers As New List(Of String)
            For Each page In pages
                Dim w = page.Width, h = page.Height
                Assert.NotEmpty(Pixels(page, Color.Red, 0, Band, 0, w))
                Assert.NotEmpty(Pixels(page, Color.Lime, h - Band, h, 0, w))
                Assert.Empty(Pixels(page, Color.Blue, 0, Band, 0, w))
                Dim number = Pixels(page, Color.Blue, h - Band, h, w * 3 \ 4, w)
                Assert.NotEmpty(number)
                numbers.Add(String.Join(";", number))
            Next
            ' "Page 1" ... "Page 4" each look different.
            Assert.Equal(4, numbers.Distinct().Count())

            ' Shown, the form previews the same pages and hands their count to the page range.
            p.Settings.TotalPages = 1
            p.Form.Show()
            Dim deadline = DateTime.Now.AddSeconds(20)
            While p.Settings.TotalPages < 4 AndAlso DateTime.Now < deadline
                Application.DoEvents()
            End While
            Assert.Equal(4, p.Settings.ToPage)
        Finally
            Close(p)
        End Try
    End Sub

    <Fact>
    Public Sub StretchToFitPrintsOnePageWithThePageNumberInTheHeader()
        Dim p = OpenPreview()
        Try
            p.Settings.StretchToFit = True
            p.Settings.HeaderText = ""
            p.Settings.PageNumberPlacement = TextPlacement.Header
            p.Settings.PageNumberAlignment = TextAlignment.Left

            Dim pages = RenderPages(p.Document)
            Assert.Single(pages)
            Dim page = pages(0), w = page.Width, h = page.Height
            Assert.Empty(Pixels(page, Color.Red, 0, Band, 0, w))
            Assert.NotEmpty(Pixels(page, Color.Blue, 0, Band, 0, w \ 4))
            Assert.Empty(Pixels(page, Color.Blue, h - Band, h, 0, w))
            Assert.NotEmpty(Pixels(page, Color.Lime, h - Band, h, 0, w))
        Finally
            Close(p)
        End Try
    End Sub

    ''' <summary>
    ''' A scrolled control prints whole, from its top: the PERT network (six rows of tasks),
    ''' scrolled down, previews the page it previews unscrolled, top row included.
    ''' </summary>
    <Fact>
    Public Sub AScrolledControlPrintsFromItsTop()
        Dim pro As New Project With {.Start = #1/1/2024#}
        For Each name In {"A", "B", "C", "D", "E", "F"}
            pro.Tasks.Add(New Task(name))
        Next
        Dim host As New Form With {.Size = New Size(1000, 800)}
        Dim pert As New PERT With {.Dock = DockStyle.Fill, .Project1 = pro}
        host.Controls.Add(pert)
        host.Show()
        pert.GenPERT2()
        ' The chart's Preview calls PrintPreviewPERT, which shows the print form without waiting.
        Dim ink = Function()
                      Dim printed As Object = Nothing
                      Dim page = PrintFormPages(Sub()
                                                    pert.PrintPreviewPERT()
                                                    Pump(Function() Not Application.OpenForms.OfType(Of PrintDocumentForm)().Any())
                                                End Sub, printed)(0)
                      Return Pixels(page, Color.Black, Band, page.Height - Band, 0, page.Width)
                  End Function
        Dim unscrolled = ink()
        ' Under Mono the scroll bar comes back with the message loop after the print form.
        Pump(Function() pert.VerticalScroll.Visible)
        pert.AutoScrollPosition = New Point(0, 600)
        Assert.Equal(unscrolled, ink())
        host.Dispose()
    End Sub

    ''' <summary>A tree prints only the rows it shows: none under a collapsed grandparent.</summary>
    <Fact>
    Public Sub ACollapsedTreePrintsOnlyItsShownRows()
        Dim host As New Form
        Dim tree As New TreeView With {.Dock = DockStyle.Fill}
        host.Controls.Add(tree)
        Dim lead = tree.Nodes.Add("Project Team").Nodes.Add("lead")
        For i = 1 To 100
            lead.Nodes.Add("member " & i)
        Next
        host.Show()
        tree.ExpandAll()
        tree.Nodes(0).Collapse()
        Assert.Single(RenderPages(New PrintDocumentForm(tree).Controls.OfType(Of PrintPreviewControl)().Single().Document))
        host.Dispose()
    End Sub

    ''' <summary>
    ''' Printed (tsbPrint, to the default printer), each page has its header and its page
    ''' number where the first page has them: each page is drawn at the first page's scale.
    ''' </summary>
    <Fact>
    Public Sub PrintPutsEveryPagesHeaderAndNumberWhereTheFirstPageHasThem()
        Dim p = OpenPreview()
        Try
            Dim before() As String = PrintedFiles()
            p.Form.Show()
            p.Form.Controls.OfType(Of ToolStrip)().Single().Items("tsbPrint").PerformClick()
            Dim pages = PrintedPages(before)
            Assert.Equal(4, pages.Count)
            Dim first = pages(0).Words
            For n = 1 To 4
                Dim words = pages(n - 1).Words
                For Each mark In {"Project", "Page"}
                    Dim was = first.First(Function(w) w.Text = mark), word = words.First(Function(w) w.Text = mark)
                    Assert.InRange(word.X1, was.X1 - 2, was.X1 + 2)
                    Assert.InRange(word.Y1, was.Y1 - 2, was.Y1 + 2)
                    Assert.InRange(word.Y2, was.Y2 - 2, was.Y2 + 2)
                Next
                Assert.Equal(CStr(n), words(words.FindIndex(Function(w) w.Text = "Page") + 1).Text)
            Next
        Finally
            Close(p)
        End Try
    End Sub

    ''' <summary>
    ''' Printed, a range of pages 2 to 3 sends those two pages alone; the preview keeps every page
    ''' and the page count.
    ''' </summary>
    <Fact>
    Public Sub PrintSendsOnlyThePagesOfTheRange()
        Dim p = OpenPreview()
        Try
            p.Form.Show()
            Pump(Function() p.Settings.TotalPages = 4)
            p.Settings.PrintRange = PrintRange.SomePages
            p.Settings.FromPage = 2
            p.Settings.ToPage = 3
            Dim before() As String = PrintedFiles()
            p.Form.Controls.OfType(Of ToolStrip)().Single().Items("tsbPrint").PerformClick()
            Dim pages = PrintedPages(before)
            Assert.Equal({"2", "3"}, pages.Select(Function(page) page.Words(page.Words.FindIndex(Function(w) w.Text = "Page") + 1).Text))
            Assert.Equal(4, p.Settings.TotalPages)
            Assert.Equal(4, RenderPages(p.Document).Length)
        Finally
            Close(p)
        End Try
    End Sub
End Class
