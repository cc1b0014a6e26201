Imports System.Reflection
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The program's start: the licence check that ends it when there is no licence, the main form
''' behind the check with its panels and notifier, its window and left-panel buttons, the About
''' box and the registration form's checks.
''' </summary>
Public Class StartTests

    Private Shared Function R(key As String) As String
        Return kpmslib.g_res.GetString(key, kpmslib.g_culture1)
    End Function

    <Fact>
    Public Sub WithoutALicenceTheMainFormShowsInstallationProblemAndTheProgramEnds()
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\RealProject")
            Assert.True(key Is Nothing OrElse key.GetValue("License") Is Nothing, "no licence here")
        End Using
        Dim f = NewMainForm()
        Dim other As New Form
        other.Show()
        Assert.Equal({R("InstallationProblem")}, Messages(Sub() f.Show()))
        ' Application.Exit has closed the program's windows.
        Assert.True(f.IsDisposed)
        Assert.True(other.IsDisposed)

        ' The test process itself goes on: later forms still run their dialogs.
        Dim answered As Boolean
        WhenShown(Of Form)(Sub(d)
                               answered = True
                               d.Close()
                           End Sub)
        Using d As New Form
            d.ShowDialog()
        End Using
        Assert.True(answered)
    End Sub

    <Fact>
    Public Sub BehindTheCheckTheMainFormHoldsItsPanelsAndNotifier()
        Dim f = NewMainForm()
        Assert.Same(f, jaltavan.App.frmMain)
        Dim panels As Control() = {f.UCtlProjectsummary2, f.Uctlprojectcharter2, f.Uctlprojectsow2, f.Uctlprojectwbsm1,
            f.UctlProjectChart1, f.Uctlprojectcost2, f.UCtlProjectRisk2, f.Uctlprojectcontrol2, f.Uctlprojectrc2,
            f.Ctlprojectcp1, f.Uctlprojectlesson2, f.UctlDocumentIndex1}
        Assert.All(panels, Sub(p) Assert.Same(f.plcentre, p.Parent))

        ' Timer1 shows the notifier.
        Dim notifier As TaskBarNotifier = GetType(jaltavan.frmMainForm).GetProperty("taskbarNotifier3", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        CallPrivate(f, "Timer1_Tick", f.Timer1, EventArgs.Empty)
        Assert.True(notifier.Visible)
        notifier.Close()
    End Sub

    <Fact>
    Public Sub ClosingMinimizesAndTheLeftPanelButtonsFoldAndReorder()
        Dim f = NewMainForm()
        CallPrivate(f, "WndProc", Message.Create(IntPtr.Zero, jaltavan.frmMainForm.WM_CLOSE, IntPtr.Zero, IntPtr.Zero))
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        Assert.False(f.IsDisposed)

        ClickToolbar(f, f.tsExpand)
        Assert.Equal(0, f.XpPanelGroup1.Width)
        ClickToolbar(f, f.tsExpand)
        Assert.Equal(243, f.XpPanelGroup1.Width)

        ' Settings moves the top panel (Analysis) to the bottom.
        Assert.True(f.XpPanel4.Top < f.XpPanel1.Top)
        ClickToolbar(f, f.tsSetting)
        Assert.True(f.XpPanel4.Top > f.XpPanel1.Top)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblysTitleAndVersion()
        Dim f = NewMainForm()
        f.AboutJALTAVANToolStripMenuItem.PerformClick()
        Dim about = Application.OpenForms.OfType(Of jaltavan.jaltavanAboutBox1)().Last()
        Dim asm As Assembly = GetType(jaltavan.frmMainForm).Assembly
        Assert.Equal("About " & asm.GetCustomAttribute(Of AssemblyTitleAttribute)().Title, about.Text)
        Assert.Equal("Version " & asm.GetName().Version.ToString(), about.LabelVersion.Text)
        Assert.Equal(asm.GetCustomAttribute(Of AssemblyProductAttribute)().Product, about.LabelProductName.Text)
        about.OKButton.PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

    ''' <summary>
    ''' The registration form (Help > Product Activation) with no licence: it says so, and its
    ''' Activate checks the fields in turn; the vendor's site is not reached, which counts as a
    ''' refused e-mail address.
    ''' </summary>
    <Fact>
    Public Sub RegistrationChecksItsFieldsAndTakesTheUnreachedSiteAsARefusal()
        NewMainForm()
        Dim reg As New jaltavan.RegistrationForm
        Assert.Equal({R("InstallationProblem")}, Messages(Sub() reg.Show()))
        Assert.Equal("Quit", reg.btContinue.Text)
        Dim activate = Function(name As String, company As String, email As String)
                           reg.txtName.Text = name
                           reg.txtCompanyName.Text = company
                           reg.txtEmail.Text = email
                           reg.txtSerialNumber.Text = "ABC"
                           Return Messages(Sub() reg.btRegister.PerformClick())
                       End Function
        Assert.Equal({R("EmptyName")}, activate("", "Co", "a@b.com"))
        Assert.Equal({R("EmptyCompanyName")}, activate("Ann", "", "a@b.com"))
        Assert.Equal({R("InvalidEmailAddress")}, activate("Ann", "Co", "ann"))
        Assert.Equal({R("InvalidEmailAddress")}, activate("Ann", "Co", "ann@example.com"))
        ' Quit too needs the site's word on the address: the form stays.
        Assert.Equal({R("InvalidEmailAddress")}, Messages(Sub() reg.btContinue.PerformClick()))
        Assert.True(reg.blQuit)
        Assert.True(reg.Visible)
        reg.Close()
    End Sub

    <Fact>
    Public Sub ErrorDialogSendsTheReportOnSendAlone()
        Dim log As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "jaltavan", "PCInfo.log")
        Dim send = Function(cancel As Boolean)
                       Dim d As New jaltavan.frmErrorMsg With {.szMessage = Guid.NewGuid().ToString()}
                       CallPrivate(d, If(cancel, "btCancel_Click", "btSend_Click"), d, EventArgs.Empty)
                       Return IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).Contains(d.szMessage)
                   End Function
        Assert.True(send(False))
        Assert.False(send(True))
    End Sub

End Class
