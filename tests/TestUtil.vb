Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports Xunit

' The forms share one display and the registry: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the job tests share: a temp data folder behind the registry's DataPath, the project
''' server stand-in, and answering the dialogs and message boxes that a job opens.
''' </summary>
Public Module TestUtil

    ''' <summary>A new empty data folder, set as HKLM\SOFTWARE\RealProject DataPath.</summary>
    Public Function NewDataDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jt" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(dir)
        SetSetting("SOFTWARE\RealProject", "DataPath", dir)
        Return dir
    End Function

    Public Sub SetSetting(key As String, name As String, value As String)
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(key)
            k.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' From a timer, acts on the first shown form that matches: a modal dialog opened later by
    ''' the code under test is answered from inside its own message loop.
    ''' </summary>
    Public Sub WhenShown(match As Func(Of Form, Boolean), act As Action(Of Form), Optional timeoutMs As Integer = 20000)
        Dim t As New Timer With {.Interval = 100}
        Dim started As DateTime = DateTime.Now
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    ' Under Mono a form is visible before its Load has run: wait for the Load.
                    If f.Visible AndAlso CBool(formLoaded.GetValue(f)) AndAlso match(f) Then
                        Forget(t)
                        act(f)
                        Return
                    End If
                Next
                If (DateTime.Now - started).TotalMilliseconds > timeoutMs Then Forget(t)
            End Sub
        waiting.Add(t)
        t.Start()
    End Sub

    Private ReadOnly formLoaded As FieldInfo = GetType(Form).GetField("is_loaded", BindingFlags.NonPublic Or BindingFlags.Instance)

    ' The answers still waiting; a new test's main form drops those an earlier test left.
    Private ReadOnly waiting As New List(Of Timer)

    Private Sub Forget(t As Timer)
        t.Stop()
        t.Dispose()
        waiting.Remove(t)
    End Sub

    Public Sub ForgetWaitingAnswers()
        For Each t As Timer In waiting.ToArray()
            Forget(t)
        Next
    End Sub

    Public Sub WhenShown(Of T As Form)(act As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    Private Function IsMessageBox(f As Form) As Boolean
        Return f.GetType().FullName.EndsWith("MessageBoxForm")
    End Function

    ''' <summary>The text of a message box form.</summary>
    Public Function MessageText(f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>
    ''' Runs body and returns the text of every message box it showed; each box is answered
    ''' with the given result (OK, Yes, No ...).
    ''' </summary>
    Public Function Messages(body As Action, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso IsMessageBox(f) Then
                        texts.Add(MessageText(f))
                        f.DialogResult = answer
                        Exit For
                    End If
                Next
            End Sub
        t.Start()
        Try
            body()
            Pump(Function() False, 300)
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>
    ''' Answers Mono's file dialog that opens next as a user does: the file name typed in its box,
    ''' then Open (or Save).
    ''' </summary>
    Public Sub AnswerFileDialog(file As String)
        WhenShown(Function(d) d.GetType().Name = "DialogForm",
                  Sub(d)
                      ' Its combo boxes: file type, file name, folder.
                      d.Controls.OfType(Of ComboBox)().ElementAt(1).Text = file
                      CType(d.AcceptButton, Button).PerformClick()
                  End Sub)
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Public Function Pump(condition As Func(Of Boolean), Optional timeoutMs As Integer = 20000) As Boolean
        Dim started As DateTime = DateTime.Now
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While (DateTime.Now - started).TotalMilliseconds < timeoutMs
        Return False
    End Function

    ''' <summary>Runs preview, answering the PrintPreviewDialog it opens; returns the pages shown.</summary>
    Public Function PreviewPages(preview As Action) As Integer
        Dim pages As Integer = 0
        WhenShown(Of PrintPreviewDialog)(Sub(d)
                                             pages = RenderPages(d.Document).Length
                                             d.Close()
                                         End Sub)
        preview()
        Return pages
    End Function

    ''' <summary>
    ''' Runs preview, answering the print form of part 010 that it opens; returns the pages shown
    ''' and, in printed, the control the form prints.
    ''' </summary>
    Public Function PrintFormPages(preview As Action, ByRef printed As Object) As Bitmap()
        Dim pages() As Bitmap = Nothing, control As Object = Nothing
        WhenShown(Of jaltavan.PrintControl.PrintDocumentForm)(
            Sub(d)
                Dim doc = d.Controls.OfType(Of PrintPreviewControl)().Single().Document
                control = doc.GetType().GetField("_controlToPrint", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(doc)
                pages = RenderPages(doc)
                d.Close()
            End Sub)
        preview()
        printed = control
        Return pages
    End Function

    ''' <summary>The pages of the document as its print preview draws them.</summary>
    Public Function RenderPages(doc As Drawing.Printing.PrintDocument) As Bitmap()
        Dim controller As New Drawing.Printing.PreviewPrintController()
        doc.PrintController = controller
        doc.Print()
        Return controller.GetPreviewPageInfo().Select(Function(i) New Bitmap(i.Image)).ToArray()
    End Function

    ''' <summary>The print jobs that the default printer (cups-pdf) has written to ~/PDF.</summary>
    Public Function PrintedFiles() As String()
        Dim out As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Return If(Directory.Exists(out), Directory.GetFiles(out), {})
    End Function

    ''' <summary>
    ''' Waits for a print job beside those before; returns its file and its pages' words, each
    ''' with its box in points from the page's top left.
    ''' </summary>
    Public Function PrintedPages(before() As String, Optional ByRef file As String = Nothing) As List(Of PrintedPage)
        Dim text As String = ""
        For i = 1 To 60
            file = PrintedFiles().Except(before).FirstOrDefault()
            If file IsNot Nothing Then
                Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-bbox """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    text = p.StandardOutput.ReadToEnd()
                End Using
                If text.Contains("</doc>") Then Exit For
            End If
            Threading.Thread.Sleep(500)
        Next
        Return Regex.Split(text, "<page ").Skip(1).Select(
            Function(page)
                Dim size = Regex.Match(page, "^width=""([\d.]+)"" height=""([\d.]+)""")
                Return New PrintedPage With {.Width = CDbl(size.Groups(1).Value), .Height = CDbl(size.Groups(2).Value),
                    .Words = Regex.Matches(page, "xMin=""([\d.]+)"" yMin=""([\d.]+)"" xMax=""([\d.]+)"" yMax=""([\d.]+)"">([^<]*)<").Cast(Of Match).Select(
                        Function(m) New PrintedWord With {.Text = m.Groups(5).Value, .X1 = CDbl(m.Groups(1).Value), .Y1 = CDbl(m.Groups(2).Value), .X2 = CDbl(m.Groups(3).Value), .Y2 = CDbl(m.Groups(4).Value)}).ToList()}
            End Function).ToList()
    End Function

    ''' <summary>Positions of the pixels of one colour inside the given rows and columns.</summary>
    Public Function Pixels(page As Bitmap, colour As Color, top As Integer, bottom As Integer, left As Integer, right As Integer) As List(Of Point)
        Dim found As New List(Of Point)
        For y = top To bottom - 1
            For x = left To right - 1
                Dim c = page.GetPixel(x, y)
                If Math.Abs(CInt(c.R) - colour.R) + Math.Abs(CInt(c.G) - colour.G) + Math.Abs(CInt(c.B) - colour.B) < 90 Then found.Add(New Point(x, y))
            Next
        Next
        Return found
    End Function

End Module

''' <summary>A printed page, in points.</summary>
Public Class PrintedPage
    Public Width, Height As Double
    Public Words As List(Of PrintedWord)
End Class

Public Class PrintedWord
    Public Text As String
    Public X1, Y1, X2, Y2 As Double
End Class

''' <summary>
''' The project server stand-in (stubs/server) on a free port of 127.0.0.1 with its own data
''' folder and a first user admin/pw whose role has every right.
''' </summary>
Public Class ServerStandIn
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly DataDir As String
    Private ReadOnly proc As Process

    ''' <summary>A port of 127.0.0.1 that no one listens on.</summary>
    Public Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub New(Optional firstUser As String = "--user admin --password pw --role Admin")
        Dim port As Integer = FreePort()
        DataDir = Path.Combine(Path.GetTempPath(), "js" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(DataDir)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "server.exe")
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" {3}", exe, port, DataDir, firstUser))
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        proc = Process.Start(psi)
        Dim line As String = proc.StandardOutput.ReadLine()
        If line Is Nothing OrElse Not line.StartsWith("Listening") Then Throw New Exception("server stand-in did not start: " & line)
        Url = String.Format("http://127.0.0.1:{0}/", port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit(5000)
    End Sub
End Class

''' <summary>
''' The main form as the program builds it, taken up behind the licence check: constructed (its
''' Load, which holds the check, is not run), with the language and resources that Load sets
''' after the check, offline, and no project open.
''' </summary>
Public Module MainFormUtil

    Public Function NewMainForm() As jaltavan.frmMainForm
        ForgetWaitingAnswers()
        jaltavan.App.gtxt_CurrentMode = "Offline"
        jaltavan.App.bConnected = False
        jaltavan.App.gtxt_ProjectPath = Nothing
        jaltavan.App.gtxt_ProjectRole = Nothing
        kpmslib.gtxt_ProjectID = ""
        kpmslib.gtxt_userid = ""
        kpmslib.gtxt_httpsite = ""
        kpmslib.g_culture1 = Globalization.CultureInfo.CurrentCulture
        Dim f As New jaltavan.frmMainForm
        CallPrivate(f, "AdjustCulture", "English")
        Return f
    End Function

    ''' <summary>
    ''' The main form behind the licence check, shown as a user sees it: its Load, which holds the
    ''' check, taken off the Load event.
    ''' </summary>
    Public Function ShownMainForm() As jaltavan.frmMainForm
        Dim f = NewMainForm()
        GetType(Form).GetEvent("Load").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(EventHandler), f, "MainForm_Load"))
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Calls a private member of the program's own code, as its handlers do.</summary>
    Public Function CallPrivate(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, args)
    End Function

    ''' <summary>Project > Create Project, answering frmCreateProject; returns the project folder.</summary>
    Public Function CreateProject(f As jaltavan.frmMainForm, id As String, start As Date, finish As Date) As String
        WhenShown(Of jaltavan.frmCreateProject)(
            Sub(d)
                d.txtProjectID.Text = id
                d.DPStartDate.Value = start
                d.DPCompletionDate.Value = finish
                d.btConfirm.PerformClick()
            End Sub)
        f.mnuCreateProject.PerformClick()
        Return jaltavan.App.gtxt_ProjectPath
    End Function

    ''' <summary>Project > Open Project, picking the project with this ID in frmSelectProject.</summary>
    Public Sub OpenProject(f As jaltavan.frmMainForm, id As String)
        WhenShown(Of jaltavan.frmSelectProject)(
            Sub(d)
                For Each item As ListViewItem In d.lvProject.Items
                    item.Selected = (item.Text = id)
                Next
                d.btSelect.PerformClick()
            End Sub)
        f.mnuOpenProject.PerformClick()
    End Sub

    ''' <summary>A node of the WBS file.</summary>
    Public Function WbsNode(expanded As Boolean, parent As Integer, note As String) As String
        Return String.Format("<Node><Data key=""Expanded"">{0}</Data><Data key=""Note"">{1}</Data><Data key=""Text"">t</Data><Data key=""Parent"">{2}</Data></Node>", expanded, note, parent)
    End Function

    ''' <summary>A WBS task's Note as the WBS panel writes it; its cost is fixed where it has one, unless costType says.</summary>
    Public Function WbsNote(no As String, desc As String, duration As String, Optional after As String = "", Optional person As String = "", Optional cost As String = "", Optional costType As String = Nothing) As String
        Dim pairs() As String = {"TaskNo", no, "PersonAssigned", person, "TaskDescription", desc, "Cost", cost, "Duration", duration,
                                 "AfterTask", after, "CostType", If(costType, If(cost = "", "W", "F"))}
        Dim note As String = ""
        For i As Integer = 0 To pairs.Length - 1 Step 2
            note &= kpmslib.GenXMLString(pairs(i), pairs(i + 1), "[", "]")
        Next
        Return note
    End Function

    ''' <summary>
    ''' Toolbar Online: logs on through frmLogonForm to the server stand-in, as a user types it.
    ''' </summary>
    Public Sub Logon(f As jaltavan.frmMainForm, server As ServerStandIn, Optional user As String = "admin", Optional password As String = "pw")
        WhenShown(Of jaltavan.frmLogonForm)(
            Sub(d)
                d.txtServer.Text = server.Url
                d.txtUserID.Text = user
                d.txtPassword.Text = password
                d.blRemote.PerformClick()
            End Sub)
        ClickToolbar(f, f.tsOnline)
    End Sub

    ''' <summary>
    ''' A click on a tsMain button. Mono's PerformClick raises only the item's Click, not the
    ''' strip's ItemClicked that the main form handles, so the handler gets the click here.
    ''' </summary>
    Public Sub ClickToolbar(f As jaltavan.frmMainForm, item As ToolStripItem)
        CallPrivate(f, "tsMain_ItemClicked", f.tsMain, New ToolStripItemClickedEventArgs(item))
    End Sub

End Module
