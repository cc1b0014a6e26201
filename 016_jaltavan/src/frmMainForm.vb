' Declares the main window's state and controls: a few public fields and a constant that other
' code can read or set, then WithEvents references to menu items, tree views, a panel, link labels
' and project user controls. The class inherits Form and is declared Partial, so every other
' declaration of frmMainForm shares these fields. No methods appear here, and each WithEvents
' field raises handled events only after an instance is assigned to it.
Imports jaltavanDDL
Imports jaltavan.rc
Imports jaltavan.analysis
Imports jaltavan.clsProject
Imports System.Threading
Imports Sunisoft.IrisSkin
Imports jaltavan.control
Imports jaltavanPanel
Imports jaltavan.Compress
Imports System.Security.Permissions

Partial Public Class frmMainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Public and mutable, so any code holding the form can read or change it; it starts as Nothing
    ''' until assigned.
    ''' </summary>
    Public szSelectedKA As String
    ''' <summary>
    ''' DateTime is a value type, so before any assignment this holds DateTime.MinValue rather than
    ''' Nothing.
    ''' </summary>
    Public dLastModifiedTime As DateTime
    ''' <summary>
    ''' These three flags start as False and, as plain public fields, give no notification when they
    ''' change.
    ''' </summary>
    Public blAnalysis As Boolean
    Public blTaskList As Boolean
    Public blChangeRequest As Boolean
    ''' <summary>
    ''' Matches the Win32 WM_CLOSE message identifier, 16 in decimal; because it is Const, its value
    ''' is compiled into any code that reads it.
    ''' </summary>
    Public Const WM_CLOSE As Integer = &H10

    ''' <summary>
    ''' Private and not WithEvents, so Handles clauses cannot bind to its events, and it stays
    ''' Nothing until some code creates it.
    ''' </summary>
    Private balloonHelp As Balloon.NET.BalloonHelp

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new menu or item detaches Handles-clause
    ''' handlers from the old object and attaches them to the new one, and setting a field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents jaltavanMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents AdministrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutJALTAVANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TechnicalSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddUserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateUserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteUserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoleSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddRoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateRoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectStatusReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResourcesManagementReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The project user controls are also WithEvents fields, so handlers follow whatever instance
    ''' is currently in the field rather than one fixed object.
    ''' </summary>
    Friend WithEvents UctlProjectChart1 As projectchart.uctlProjectChart
    Friend WithEvents Uctlprojectwbsm1 As jaltavan.wbs2.uctlprojectwbsm
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MerageChartsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ctlprojectcp1 As jaltavan.cp.ctlprojectcp
    Friend WithEvents UCtlProjectRisk2 As jaltavan.ProjectRisk.uCtlProjectRisk
    Friend WithEvents CreateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeWindowsSkinsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeDataDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeHelpMessageBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CurrentProjectMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopLevelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MilestonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentAccumulateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BudgetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssignmentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region



    ''' <summary>
    ''' Holds images that other controls, such as the tree views, can refer to by index or key.
    ''' </summary>
    Friend WithEvents imglisttab As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' tvProject1 and tvDocument are separate TreeView instances, and a TreeNode can belong to only
    ''' one tree at a time, so a node must be removed or cloned before it is added to the other.
    ''' </summary>
    Friend WithEvents tvProject1 As System.Windows.Forms.TreeView
    Friend WithEvents purpleGlyphsImageSet As UIComponents.ImageSet
    Friend WithEvents MediaItemImageSet As UIComponents.ImageSet
    Friend WithEvents imageList1 As System.Windows.Forms.ImageList

    Friend WithEvents tvDocument As System.Windows.Forms.TreeView
    ''' <summary>
    ''' The centre panel and the XP panel group act as containers, so their child controls move,
    ''' hide and are disposed along with them.
    ''' </summary>
    Friend WithEvents plcentre As System.Windows.Forms.Panel
    Friend WithEvents XpPanelGroup1 As UIComponents.XPPanelGroup
    ''' <summary>
    ''' Link labels report clicks through the LinkClicked event, which a Handles clause on these
    ''' WithEvents fields can receive.
    ''' </summary>
    Friend WithEvents llChangeRequest As System.Windows.Forms.LinkLabel
    Friend WithEvents llTimesheet As System.Windows.Forms.LinkLabel
    Friend WithEvents llMining As System.Windows.Forms.LinkLabel
    Friend WithEvents llSearch As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The remaining user controls follow the same pattern as the earlier ones, each bound to its
    ''' own WithEvents field.
    ''' </summary>
    Friend WithEvents Uctlprojectcost2 As jaltavan.cost.uctlprojectcost
    Friend WithEvents Uctlprojectcharter2 As ProjectCharter.uctlprojectcharter
    Friend WithEvents Uctlprojectlesson2 As jaltavan.lessonlearned.uctlprojectlesson
    Friend WithEvents UctlDocumentIndex1 As DocumentIndex.uctlDocumentIndex
    Friend WithEvents UCtlProjectsummary2 As jaltavan.Summary.uCtlProjectsummary
    Friend WithEvents Uctlprojectsow2 As jaltavan.sow.uctlprojectsow

End Class
