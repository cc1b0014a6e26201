Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports MinimizeToTray.clsMinToTray
Imports System
Imports System.Data.SqlClient
Imports Balloon.NET
Imports Crytography
Imports CryptoHelper
Imports Monthcalendar
Imports jaltavan.jaltavanPanel
Partial Public Class frmMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run before the constructor body, so Me.Icon is read before
    ''' InitializeComponent sets any designer icon.
    ''' </summary>
    Dim minToTray As New MinimizeToTray.clsMinToTray(Me, App.gtxt_Title, Me.Icon)
    ''' <summary>
    ''' VB bounds are inclusive upper limits, so this is 16 by 5 entries.
    ''' </summary>
    Public szAccessRights(15, 4) As String
    ''' <summary>
    ''' Twelve flags, indices 0 through 11.
    ''' </summary>
    Public blRefresh(11) As Boolean
    Private WithEvents taskbarNotifier3 As TaskBarNotifier

    'Required by the Windows Form Designer

    Public Sub New()
        App.frmMain = Me
        Me.InitializeComponent()
        Me.taskbarNotifier3 = New TaskBarNotifier()
        ' Bitmap(Type, String) loads an embedded resource scoped to this type's namespace, so the
        ' bitmap must be embedded in the assembly or construction throws.
        Me.taskbarNotifier3.SetBackgroundBitmap( _
          New Bitmap(Me.GetType(), "skin4.bmp"), _
          Color.FromArgb(255, 0, 255))

        ' The close button sits at x 280, just right of the title area, which ends at 150 + 125 =
        ' 275.
        Me.taskbarNotifier3.SetCloseBitmap( _
          New Bitmap(Me.GetType(), "close.bmp"), _
          Color.FromArgb(255, 0, 255), _
          New Point(280, 57))

        Me.taskbarNotifier3.TitleRectangle = New Rectangle(150, 57, 125, 28)
        ' The text area spans 75 to 290 across and starts at 92, below the title area, which ends
        ' at 57 + 28 = 85.
        Me.taskbarNotifier3.TextRectangle = New Rectangle(75, 92, 215, 55)
    End Sub

    ''' <summary>
    ''' Each disposed balloon is replaced and the new one is hooked the same way, so one stays
    ''' available; balloonHelp is Nothing until this first runs.
    ''' </summary>
    Public Sub RecreateBalloon(ByVal sender As Object, ByVal e As EventArgs)
        balloonHelp = New BalloonHelp()
        AddHandler balloonHelp.Disposed, AddressOf Me.RecreateBalloon
    End Sub

    ''' <summary>
    ''' Load may end the program (Application.Exit), which under Mono disposes this form before
    ''' showing it has finished: the disposed form is then left unshown.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        Try
            MyBase.SetVisibleCore(value)
        Catch ex As ObjectDisposedException When IsDisposed
        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
