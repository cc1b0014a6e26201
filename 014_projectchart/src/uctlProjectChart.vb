' Declares the shared state and child controls of a Windows Forms user control. The control
' combines two DlhSoft project views, a PERT control, FlexCell grids and a custom tab control with
' Gantt, WBS, PERT, resource sheet and date/time pages. The public fields expose project, user,
' culture, resource and path state that other code can read or set. The WithEvents fields let
' methods with Handles clauses receive the child controls' events. Construction runs the field
' initializers first and then InitializeComponent. Disposal releases the component container
' before the base class cleans up.
Imports jaltavanTabControl
Imports System.Globalization
Imports System.Resources
Imports DlhSoft.ProjectManagement.Framework
Imports DlhSoft.ProjectManagement.Framework.ObjectModel
Imports DlhSoft.ProjectManagement.ControlLibrary
Partial Public Class uctlProjectChart
    Inherits System.Windows.Forms.UserControl
    Public bConnected As Boolean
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
    ''' The VB bound of 4 gives five elements, indices 0 through 4.
    ''' </summary>
    Public szAccessRights(4) As String
    Public blRefresh As Boolean
    Public szTmpWBSFile As String
    ''' <summary>
    ''' Created once per control instance when the field initializers run, before the constructor
    ''' body executes.
    ''' </summary>
    Dim tmptask As New DlhSoft.ProjectManagement.Framework.Task
    ''' <summary>
    ''' Starts False for every new instance.
    ''' </summary>
    Dim bStartEdit As Boolean = False
    Dim ws As jaltavan.UploadFile.BufferedUpload
    Dim szExtension As String = "_issue.xml"
    Dim szExtension2 As String = "_chart.xml"

    ''' <summary>
    ''' With WithEvents, methods that name this field in a Handles clause receive the view's events,
    ''' and assigning a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents Project1 As DlhSoft.ProjectManagement.ControlLibrary.ProjectView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRetrieve As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsGenerate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsConfig As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSettings As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuWeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuarter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsChart As System.Windows.Forms.ToolStrip
    Friend WithEvents tsChangeColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UpdateTaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaskInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbPERT As System.Windows.Forms.TabPage
    Friend WithEvents tpResourceSheet As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents gdResourceSheet As FlexCell.Grid
    Friend WithEvents gdTaskDetails As FlexCell.Grid
    Friend WithEvents tsCalendar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsResource As System.Windows.Forms.ToolStripButton
    Friend WithEvents Pert1 As jaltavan.pert.PERT
    Friend WithEvents SaveBaselineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearBaselineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second ProjectView field, separate from Project1, declared WithEvents in the same way.
    ''' </summary>
    Friend WithEvents ProjectTmp As DlhSoft.ProjectManagement.ControlLibrary.ProjectView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents JaltavanTabControl1 As jaltavanTabControl.jaltavanTabControl
    Friend WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbGanttChart As System.Windows.Forms.TabPage
    Friend WithEvents tbWBSList As System.Windows.Forms.TabPage
    Friend WithEvents gridIssue As FlexCell.Grid
    Friend WithEvents imglstColumns As System.Windows.Forms.ImageList
    Friend WithEvents tbSetTime As System.Windows.Forms.TabPage
    Friend WithEvents tbDefineDate As System.Windows.Forms.TabPage
    Friend WithEvents tbAddNonDate As System.Windows.Forms.TabPage
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent assigns it, so no
    ''' child control can be touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so the finalizer path leaves managed
        ' components alone. components can be Nothing when no component was placed in the
        ' container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base UserControl always gets to release its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
