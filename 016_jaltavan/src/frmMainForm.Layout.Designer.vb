Partial Class frmMainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summary", 10, 10)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project Charter", 6, 6)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Scope of Work", 8, 8)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Work Breakdown Structure", 11, 11)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Chart", 14, 14)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cost", 5, 5)
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Risk", 7, 7)
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Change Control", 2, 2)
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Team", 12, 12)
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Communication Plan", 4, 4)
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Closure Administration", 3, 3)
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project1", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project", 13, 13, New System.Windows.Forms.TreeNode() {TreeNode12})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainForm))
        Dim Matrix8 As System.Drawing.Drawing2D.Matrix = New System.Drawing.Drawing2D.Matrix
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summary", 10, 10)
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project Charter", 6, 6)
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Scope of Work", 8, 8)
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cost", 5, 12)
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Risk", 7, 7)
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Change Control", 2, 2)
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Team", 12, 12)
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Communication Plan", 4, 4)
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Closure Administration", 3, 3)
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Others", 0, 0)
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Document", 1, 1, New System.Windows.Forms.TreeNode() {TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23})
        Me.tvProject1 = New System.Windows.Forms.TreeView
        Me.imglisttab = New System.Windows.Forms.ImageList(Me.components)
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.plcentre = New System.Windows.Forms.Panel
        Me.UCtlProjectRisk2 = New jaltavan.ProjectRisk.uCtlProjectRisk
        Me.Uctlprojectcost2 = New jaltavan.cost.uctlprojectcost
        Me.Ctlprojectcp1 = New jaltavan.cp.ctlprojectcp
        Me.Uctlprojectrc2 = New jaltavan.rc.uctlprojectrc
        Me.Uctlprojectsow2 = New jaltavan.sow.uctlprojectsow
        Me.UCtlProjectsummary2 = New jaltavan.Summary.uCtlProjectsummary
        Me.Uctlprojectlesson2 = New jaltavan.lessonlearned.uctlprojectlesson
        Me.Uctlprojectcontrol2 = New jaltavan.control.uctlprojectcontrol
        Me.Uctlprojectwbsm1 = New jaltavan.wbs2.uctlprojectwbsm
        Me.UctlProjectChart1 = New projectchart.uctlProjectChart
        Me.wbAds = New System.Windows.Forms.WebBrowser
        Me.UctlDocumentIndex1 = New DocumentIndex.uctlDocumentIndex
        Me.Uctlprojectcharter2 = New ProjectCharter.uctlprojectcharter
        Me.XpPanelGroup1 = New UIComponents.XPPanelGroup
        Me.XpPanel1 = New UIComponents.XPPanel(340)
        Me.purpleGlyphsImageSet = New UIComponents.ImageSet
        Me.MediaItemImageSet = New UIComponents.ImageSet
        Me.XpPanel2 = New UIComponents.XPPanel(284)
        Me.tvDocument = New System.Windows.Forms.TreeView
        Me.XpPanel3 = New UIComponents.XPPanel(136)
        Me.llChangeRequest = New System.Windows.Forms.LinkLabel
        Me.llTimesheet = New System.Windows.Forms.LinkLabel
        Me.XpPanel4 = New UIComponents.XPPanel(144)
        Me.llMining = New System.Windows.Forms.LinkLabel
        Me.llSearch = New System.Windows.Forms.LinkLabel
        Me.jaltavanMenu = New System.Windows.Forms.MenuStrip
        Me.AdministrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCreateProject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpenProject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCloseProject = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveProject = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.UserSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RoleSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddRoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateRoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteRoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.LogoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeWindowsSkinsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeDataDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeHelpMessageBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ProjectStatusReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResourcesManagementReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MerageChartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.CurrentProjectMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MilestonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentAccumulateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BudgetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AssignmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutJALTAVANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnlineHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TechnicalSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProductRegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuyRealProject2007ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SkinEngine1 = New Sunisoft.IrisSkin.SkinEngine(CType(Me, System.ComponentModel.Component))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tsCreate = New System.Windows.Forms.ToolStripButton
        Me.tsOpen = New System.Windows.Forms.ToolStripButton
        Me.tsClose = New System.Windows.Forms.ToolStripButton
        Me.tsSaveAll = New System.Windows.Forms.ToolStripButton
        Me.tsOnline = New System.Windows.Forms.ToolStripButton
        Me.tsKA = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuKSummary = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKProjectCharter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKSOW = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKWBS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKChart = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKCost = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKRisk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKChangeControl = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKTeam = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKCP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKClosure = New System.Windows.Forms.ToolStripMenuItem
        Me.tsDocument = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuDSummary = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDProjectCharter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDSOW = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDWBS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDChart = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDCost = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDRisk = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDChangeControl = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDTeam = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDCP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDClosure = New System.Windows.Forms.ToolStripMenuItem
        Me.tsChangeRequest = New System.Windows.Forms.ToolStripButton
        Me.tsTimesheet = New System.Windows.Forms.ToolStripButton
        Me.tsSearch = New System.Windows.Forms.ToolStripButton
        Me.tsDataMining = New System.Windows.Forms.ToolStripButton
        Me.tsUserRole = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuUUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUAddUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUDeleteUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuURole = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRAddRole = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRUpdateRole = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRDeleteRole = New System.Windows.Forms.ToolStripMenuItem
        Me.tsSetting = New System.Windows.Forms.ToolStripButton
        Me.tsExpand = New System.Windows.Forms.ToolStripButton
        Me.plcentre.SuspendLayout()
        CType(Me.XpPanelGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpPanelGroup1.SuspendLayout()
        Me.XpPanel1.SuspendLayout()
        Me.XpPanel2.SuspendLayout()
        Me.XpPanel3.SuspendLayout()
        Me.XpPanel4.SuspendLayout()
        Me.jaltavanMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvProject1
        '
        Me.tvProject1.BackColor = System.Drawing.SystemColors.Window
        Me.tvProject1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tvProject1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvProject1.HotTracking = True
        Me.tvProject1.ImageIndex = 0
        Me.tvProject1.ImageList = Me.imglisttab
        Me.tvProject1.Location = New System.Drawing.Point(8, 56)
        Me.tvProject1.Name = "tvProject1"
        TreeNode1.ImageIndex = 10
        TreeNode1.Name = ""
        TreeNode1.SelectedImageIndex = 10
        TreeNode1.Text = "Summary"
        TreeNode2.ImageIndex = 6
        TreeNode2.Name = ""
        TreeNode2.SelectedImageIndex = 6
        TreeNode2.Text = "Project Charter"
        TreeNode3.ImageIndex = 8
        TreeNode3.Name = ""
        TreeNode3.SelectedImageIndex = 8
        TreeNode3.Text = "Scope of Work"
        TreeNode4.ImageIndex = 11
        TreeNode4.Name = ""
        TreeNode4.SelectedImageIndex = 11
        TreeNode4.Text = "Work Breakdown Structure"
        TreeNode5.ImageIndex = 14
        TreeNode5.Name = ""
        TreeNode5.SelectedImageIndex = 14
        TreeNode5.Text = "Chart"
        TreeNode6.ImageIndex = 5
        TreeNode6.Name = ""
        TreeNode6.SelectedImageIndex = 5
        TreeNode6.Text = "Cost"
        TreeNode7.ImageIndex = 7
        TreeNode7.Name = ""
        TreeNode7.SelectedImageIndex = 7
        TreeNode7.Text = "Risk"
        TreeNode8.ImageIndex = 2
        TreeNode8.Name = ""
        TreeNode8.SelectedImageIndex = 2
        TreeNode8.Text = "Change Control"
        TreeNode9.ImageIndex = 12
        TreeNode9.Name = ""
        TreeNode9.SelectedImageIndex = 12
        TreeNode9.Text = "Team"
        TreeNode10.ImageIndex = 4
        TreeNode10.Name = ""
        TreeNode10.SelectedImageIndex = 4
        TreeNode10.Text = "Communication Plan"
        TreeNode11.ImageIndex = 3
        TreeNode11.Name = ""
        TreeNode11.SelectedImageIndex = 3
        TreeNode11.Text = "Closure Administration"
        TreeNode12.Name = ""
        TreeNode12.Text = "Project1"
        TreeNode13.ImageIndex = 13
        TreeNode13.Name = ""
        TreeNode13.SelectedImageIndex = 13
        TreeNode13.Text = "Project"
        Me.tvProject1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode13})
        Me.tvProject1.SelectedImageIndex = 0
        Me.tvProject1.Size = New System.Drawing.Size(195, 269)
        Me.tvProject1.TabIndex = 0
        '
        'imglisttab
        '
        Me.imglisttab.ImageStream = CType(resources.GetObject("imglisttab.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglisttab.TransparentColor = System.Drawing.Color.Transparent
        Me.imglisttab.Images.SetKeyName(0, "")
        Me.imglisttab.Images.SetKeyName(1, "")
        Me.imglisttab.Images.SetKeyName(2, "changecontrol.ico")
        Me.imglisttab.Images.SetKeyName(3, "closure.ico")
        Me.imglisttab.Images.SetKeyName(4, "communication.ico")
        Me.imglisttab.Images.SetKeyName(5, "cost.ico")
        Me.imglisttab.Images.SetKeyName(6, "projectcharter.ico")
        Me.imglisttab.Images.SetKeyName(7, "risk.ico")
        Me.imglisttab.Images.SetKeyName(8, "SOW.ico")
        Me.imglisttab.Images.SetKeyName(9, "stakeholder.ico")
        Me.imglisttab.Images.SetKeyName(10, "Summary2.ico")
        Me.imglisttab.Images.SetKeyName(11, "wbs.ico")
        Me.imglisttab.Images.SetKeyName(12, "team.ico")
        Me.imglisttab.Images.SetKeyName(13, "rp.ico")
        Me.imglisttab.Images.SetKeyName(14, "000241.ico")
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "")
        Me.imageList1.Images.SetKeyName(1, "")
        Me.imageList1.Images.SetKeyName(2, "")
        Me.imageList1.Images.SetKeyName(3, "")
        Me.imageList1.Images.SetKeyName(4, "")
        Me.imageList1.Images.SetKeyName(5, "")
        Me.imageList1.Images.SetKeyName(6, "")
        Me.imageList1.Images.SetKeyName(7, "")
        Me.imageList1.Images.SetKeyName(8, "exit.ico")
        Me.imageList1.Images.SetKeyName(9, "DM.ICO")
        Me.imageList1.Images.SetKeyName(10, "report.ico")
        Me.imageList1.Images.SetKeyName(11, "searchx.ICO")
        Me.imageList1.Images.SetKeyName(12, "Request.ICO")
        Me.imageList1.Images.SetKeyName(13, "cost2.ico")
        Me.imageList1.Images.SetKeyName(14, "052.ICO")
        Me.imageList1.Images.SetKeyName(15, "015321.ico")
        Me.imageList1.Images.SetKeyName(16, "close.ico")
        Me.imageList1.Images.SetKeyName(17, "KA.ico")
        Me.imageList1.Images.SetKeyName(18, "009001.ico")
        '
        'plcentre
        '
        Me.plcentre.AutoScroll = True
        Me.plcentre.BackColor = System.Drawing.SystemColors.Control
        Me.plcentre.Controls.Add(Me.UCtlProjectRisk2)
        Me.plcentre.Controls.Add(Me.Uctlprojectcost2)
        Me.plcentre.Controls.Add(Me.Ctlprojectcp1)
        Me.plcentre.Controls.Add(Me.Uctlprojectrc2)
        Me.plcentre.Controls.Add(Me.Uctlprojectsow2)
        Me.plcentre.Controls.Add(Me.UCtlProjectsummary2)
        Me.plcentre.Controls.Add(Me.Uctlprojectlesson2)
        Me.plcentre.Controls.Add(Me.Uctlprojectcontrol2)
        Me.plcentre.Controls.Add(Me.Uctlprojectwbsm1)
        Me.plcentre.Controls.Add(Me.UctlProjectChart1)
        Me.plcentre.Controls.Add(Me.wbAds)
        Me.plcentre.Controls.Add(Me.UctlDocumentIndex1)
        Me.plcentre.Controls.Add(Me.Uctlprojectcharter2)
        Me.plcentre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.plcentre.Location = New System.Drawing.Point(243, 61)
        Me.plcentre.Name = "plcentre"
        Me.plcentre.Size = New System.Drawing.Size(645, 692)
        Me.plcentre.TabIndex = 14
        '
        'UCtlProjectRisk2
        '
        Me.UCtlProjectRisk2.BackColor = System.Drawing.SystemColors.Control
        Me.UCtlProjectRisk2.Location = New System.Drawing.Point(128, 73)
        Me.UCtlProjectRisk2.Name = "UCtlProjectRisk2"
        Me.UCtlProjectRisk2.Size = New System.Drawing.Size(30, 28)
        Me.UCtlProjectRisk2.TabIndex = 63
        Me.UCtlProjectRisk2.Visible = False
        '
        'Uctlprojectcost2
        '
        Me.Uctlprojectcost2.AutoScroll = True
        Me.Uctlprojectcost2.BackColor = System.Drawing.Color.RoyalBlue
        Me.Uctlprojectcost2.Location = New System.Drawing.Point(106, 131)
        Me.Uctlprojectcost2.Name = "Uctlprojectcost2"
        Me.Uctlprojectcost2.Size = New System.Drawing.Size(32, 34)
        Me.Uctlprojectcost2.TabIndex = 62
        Me.Uctlprojectcost2.Visible = False
        '
        'Ctlprojectcp1
        '
        Me.Ctlprojectcp1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Ctlprojectcp1.Location = New System.Drawing.Point(177, 191)
        Me.Ctlprojectcp1.Name = "Ctlprojectcp1"
        Me.Ctlprojectcp1.Size = New System.Drawing.Size(25, 14)
        Me.Ctlprojectcp1.TabIndex = 61
        Me.Ctlprojectcp1.Visible = False
        '
        'Uctlprojectrc2
        '
        Me.Uctlprojectrc2.AutoScroll = True
        Me.Uctlprojectrc2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Uctlprojectrc2.Location = New System.Drawing.Point(426, 280)
        Me.Uctlprojectrc2.Name = "Uctlprojectrc2"
        Me.Uctlprojectrc2.Size = New System.Drawing.Size(22, 31)
        Me.Uctlprojectrc2.TabIndex = 60
        Me.Uctlprojectrc2.Tag = ""
        Me.Uctlprojectrc2.Visible = False
        '
        'Uctlprojectsow2
        '
        Me.Uctlprojectsow2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Uctlprojectsow2.Location = New System.Drawing.Point(485, 225)
        Me.Uctlprojectsow2.Name = "Uctlprojectsow2"
        Me.Uctlprojectsow2.Size = New System.Drawing.Size(23, 23)
        Me.Uctlprojectsow2.TabIndex = 59
        Me.Uctlprojectsow2.Visible = False
        '
        'UCtlProjectsummary2
        '
        Me.UCtlProjectsummary2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.UCtlProjectsummary2.Location = New System.Drawing.Point(309, 113)
        Me.UCtlProjectsummary2.Name = "UCtlProjectsummary2"
        Me.UCtlProjectsummary2.Size = New System.Drawing.Size(35, 35)
        Me.UCtlProjectsummary2.TabIndex = 58
        Me.UCtlProjectsummary2.Visible = False
        '
        'Uctlprojectlesson2
        '
        Me.Uctlprojectlesson2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Uctlprojectlesson2.Location = New System.Drawing.Point(447, 211)
        Me.Uctlprojectlesson2.Name = "Uctlprojectlesson2"
        Me.Uctlprojectlesson2.Size = New System.Drawing.Size(32, 24)
        Me.Uctlprojectlesson2.TabIndex = 57
        Me.Uctlprojectlesson2.Visible = False
        '
        'Uctlprojectcontrol2
        '
        Me.Uctlprojectcontrol2.AutoScroll = True
        Me.Uctlprojectcontrol2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Uctlprojectcontrol2.Location = New System.Drawing.Point(388, 147)
        Me.Uctlprojectcontrol2.Name = "Uctlprojectcontrol2"
        Me.Uctlprojectcontrol2.Size = New System.Drawing.Size(33, 36)
        Me.Uctlprojectcontrol2.TabIndex = 56
        Me.Uctlprojectcontrol2.Visible = False
        '
        'Uctlprojectwbsm1
        '
        Me.Uctlprojectwbsm1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Uctlprojectwbsm1.Location = New System.Drawing.Point(194, 113)
        Me.Uctlprojectwbsm1.Name = "Uctlprojectwbsm1"
        Me.Uctlprojectwbsm1.Size = New System.Drawing.Size(40, 40)
        Me.Uctlprojectwbsm1.TabIndex = 54
        Me.Uctlprojectwbsm1.Transform = Matrix8
        Me.Uctlprojectwbsm1.Visible = False
        '
        'UctlProjectChart1
        '
        Me.UctlProjectChart1.AutoScroll = True
        Me.UctlProjectChart1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.UctlProjectChart1.Location = New System.Drawing.Point(128, 221)
        Me.UctlProjectChart1.Name = "UctlProjectChart1"
        Me.UctlProjectChart1.Size = New System.Drawing.Size(773, 662)
        Me.UctlProjectChart1.TabIndex = 53
        Me.UctlProjectChart1.Visible = False
        '
        'wbAds
        '
        Me.wbAds.Location = New System.Drawing.Point(54, 436)
        Me.wbAds.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbAds.Name = "wbAds"
        Me.wbAds.Size = New System.Drawing.Size(139, 72)
        Me.wbAds.TabIndex = 52
        Me.wbAds.Url = New System.Uri("http://www.vendor.example", System.UriKind.Absolute)
        Me.wbAds.Visible = False
        '
        'UctlDocumentIndex1
        '
        Me.UctlDocumentIndex1.BackColor = System.Drawing.Color.RoyalBlue
        Me.UctlDocumentIndex1.Location = New System.Drawing.Point(488, 280)
        Me.UctlDocumentIndex1.Name = "UctlDocumentIndex1"
        Me.UctlDocumentIndex1.Size = New System.Drawing.Size(32, 16)
        Me.UctlDocumentIndex1.TabIndex = 46
        Me.UctlDocumentIndex1.Visible = False
        '
        'Uctlprojectcharter2
        '
        Me.Uctlprojectcharter2.AutoScroll = True
        Me.Uctlprojectcharter2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Uctlprojectcharter2.Location = New System.Drawing.Point(360, 376)
        Me.Uctlprojectcharter2.Name = "Uctlprojectcharter2"
        Me.Uctlprojectcharter2.Size = New System.Drawing.Size(24, 16)
        Me.Uctlprojectcharter2.TabIndex = 39
        Me.Uctlprojectcharter2.Visible = False
        '
        'XpPanelGroup1
        '
        Me.XpPanelGroup1.AutoScroll = True
        Me.XpPanelGroup1.BackColor = System.Drawing.Color.Transparent
        Me.XpPanelGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpPanelGroup1.Controls.Add(Me.XpPanel1)
        Me.XpPanelGroup1.Controls.Add(Me.XpPanel2)
        Me.XpPanelGroup1.Controls.Add(Me.XpPanel3)
        Me.XpPanelGroup1.Controls.Add(Me.XpPanel4)
        Me.XpPanelGroup1.Dock = System.Windows.Forms.DockStyle.Left
        Me.XpPanelGroup1.Location = New System.Drawing.Point(0, 61)
        Me.XpPanelGroup1.Name = "XpPanelGroup1"
        Me.XpPanelGroup1.PanelGradient.End = System.Drawing.Color.CornflowerBlue
        Me.XpPanelGroup1.PanelGradient.Start = System.Drawing.Color.CornflowerBlue
        Me.XpPanelGroup1.Size = New System.Drawing.Size(243, 692)
        Me.XpPanelGroup1.TabIndex = 16
        Me.XpPanelGroup1.Tag = "9999"
        '
        'XpPanel1
        '
        Me.XpPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpPanel1.AnimationRate = 25
        Me.XpPanel1.BackColor = System.Drawing.Color.Transparent
        Me.XpPanel1.Caption = "Project"
        Me.XpPanel1.CaptionCornerType = UIComponents.CornerType.Top
        Me.XpPanel1.CaptionGradient.End = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel1.CaptionGradient.Start = System.Drawing.Color.White
        Me.XpPanel1.CaptionGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel1.CaptionUnderline = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel1.CollapsedGlyphs.Highlight = 1
        Me.XpPanel1.CollapsedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel1.CollapsedGlyphs.Normal = 0
        Me.XpPanel1.CollapsedGlyphs.Pressed = 1
        Me.XpPanel1.Controls.Add(Me.tvProject1)
        Me.XpPanel1.ExpandedGlyphs.Highlight = 3
        Me.XpPanel1.ExpandedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel1.ExpandedGlyphs.Normal = 2
        Me.XpPanel1.ExpandedGlyphs.Pressed = 3
        Me.XpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpPanel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XpPanel1.HorzAlignment = System.Drawing.StringAlignment.Near
        Me.XpPanel1.ImageItems.Highlight = 3
        Me.XpPanel1.ImageItems.ImageSet = Me.MediaItemImageSet
        Me.XpPanel1.ImageItems.Normal = 4
        Me.XpPanel1.ImageItems.Pressed = 3
        Me.XpPanel1.Location = New System.Drawing.Point(8, 596)
        Me.XpPanel1.Name = "XpPanel1"
        Me.XpPanel1.PanelGradient.End = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel1.PanelGradient.Start = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel1.PanelGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel1.Size = New System.Drawing.Size(211, 340)
        Me.XpPanel1.TabIndex = 0
        Me.XpPanel1.TextColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpPanel1.TextHighlightColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel1.VertAlignment = System.Drawing.StringAlignment.Center
        Me.XpPanel1.XPPanelStyle = UIComponents.XPPanelStyle.Custom
        '
        'purpleGlyphsImageSet
        '
        Me.purpleGlyphsImageSet.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("purpleGlyphsImageSet.Images"), System.Drawing.Image), CType(resources.GetObject("purpleGlyphsImageSet.Images1"), System.Drawing.Image), CType(resources.GetObject("purpleGlyphsImageSet.Images2"), System.Drawing.Image), CType(resources.GetObject("purpleGlyphsImageSet.Images3"), System.Drawing.Image)})
        Me.purpleGlyphsImageSet.Size = New System.Drawing.Size(21, 21)
        Me.purpleGlyphsImageSet.TransparentColor = System.Drawing.Color.Empty
        '
        'MediaItemImageSet
        '
        Me.MediaItemImageSet.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("MediaItemImageSet.Images"), System.Drawing.Image), CType(resources.GetObject("MediaItemImageSet.Images1"), System.Drawing.Image), CType(resources.GetObject("MediaItemImageSet.Images2"), System.Drawing.Image), CType(resources.GetObject("MediaItemImageSet.Images3"), System.Drawing.Image), CType(resources.GetObject("MediaItemImageSet.Images4"), System.Drawing.Image)})
        Me.MediaItemImageSet.Size = New System.Drawing.Size(48, 48)
        Me.MediaItemImageSet.TransparentColor = System.Drawing.Color.Empty
        '
        'XpPanel2
        '
        Me.XpPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpPanel2.AnimationRate = 25
        Me.XpPanel2.BackColor = System.Drawing.Color.Transparent
        Me.XpPanel2.Caption = "Document"
        Me.XpPanel2.CaptionCornerType = UIComponents.CornerType.Top
        Me.XpPanel2.CaptionGradient.End = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel2.CaptionGradient.Start = System.Drawing.Color.White
        Me.XpPanel2.CaptionGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel2.CaptionUnderline = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel2.CollapsedGlyphs.Highlight = 3
        Me.XpPanel2.CollapsedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel2.CollapsedGlyphs.Normal = 2
        Me.XpPanel2.CollapsedGlyphs.Pressed = 3
        Me.XpPanel2.Controls.Add(Me.tvDocument)
        Me.XpPanel2.ExpandedGlyphs.Highlight = 1
        Me.XpPanel2.ExpandedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel2.ExpandedGlyphs.Normal = 0
        Me.XpPanel2.ExpandedGlyphs.Pressed = 1
        Me.XpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpPanel2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XpPanel2.HorzAlignment = System.Drawing.StringAlignment.Near
        Me.XpPanel2.ImageItems.Highlight = 1
        Me.XpPanel2.ImageItems.ImageSet = Me.MediaItemImageSet
        Me.XpPanel2.ImageItems.Normal = 2
        Me.XpPanel2.ImageItems.Pressed = 1
        Me.XpPanel2.Location = New System.Drawing.Point(8, 304)
        Me.XpPanel2.Name = "XpPanel2"
        Me.XpPanel2.PanelGradient.End = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel2.PanelGradient.Start = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel2.PanelGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel2.Size = New System.Drawing.Size(211, 284)
        Me.XpPanel2.TabIndex = 1
        Me.XpPanel2.TextColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpPanel2.TextHighlightColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel2.VertAlignment = System.Drawing.StringAlignment.Center
        Me.XpPanel2.XPPanelStyle = UIComponents.XPPanelStyle.Custom
        '
        'tvDocument
        '
        Me.tvDocument.BackColor = System.Drawing.SystemColors.Window
        Me.tvDocument.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tvDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvDocument.HotTracking = True
        Me.tvDocument.ImageIndex = 0
        Me.tvDocument.ImageList = Me.imglisttab
        Me.tvDocument.Location = New System.Drawing.Point(8, 64)
        Me.tvDocument.Name = "tvDocument"
        TreeNode14.ImageIndex = 10
        TreeNode14.Name = ""
        TreeNode14.SelectedImageIndex = 10
        TreeNode14.Text = "Summary"
        TreeNode15.ImageIndex = 6
        TreeNode15.Name = ""
        TreeNode15.SelectedImageIndex = 6
        TreeNode15.Text = "Project Charter"
        TreeNode16.ImageIndex = 8
        TreeNode16.Name = ""
        TreeNode16.SelectedImageIndex = 8
        TreeNode16.Text = "Scope of Work"
        TreeNode17.ImageIndex = 5
        TreeNode17.Name = ""
        TreeNode17.SelectedImageIndex = 5
        TreeNode17.Text = "Cost"
        TreeNode18.ImageIndex = 7
        TreeNode18.Name = ""
        TreeNode18.SelectedImageIndex = 7
        TreeNode18.Text = "Risk"
        TreeNode19.ImageIndex = 2
        TreeNode19.Name = ""
        TreeNode19.SelectedImageIndex = 2
        TreeNode19.Text = "Change Control"
        TreeNode20.ImageIndex = 12
        TreeNode20.Name = ""
        TreeNode20.SelectedImageIndex = 12
        TreeNode20.Text = "Team"
        TreeNode21.ImageIndex = 4
        TreeNode21.Name = ""
        TreeNode21.SelectedImageIndex = 4
        TreeNode21.Text = "Communication Plan"
        TreeNode22.ImageIndex = 3
        TreeNode22.Name = ""
        TreeNode22.SelectedImageIndex = 3
        TreeNode22.Text = "Closure Administration"
        TreeNode23.ImageIndex = 0
        TreeNode23.Name = ""
        TreeNode23.SelectedImageIndex = 0
        TreeNode23.Text = "Others"
        TreeNode24.ImageIndex = 1
        TreeNode24.Name = ""
        TreeNode24.SelectedImageIndex = 1
        TreeNode24.Text = "Document"
        Me.tvDocument.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode24})
        Me.tvDocument.SelectedImageIndex = 0
        Me.tvDocument.Size = New System.Drawing.Size(195, 208)
        Me.tvDocument.TabIndex = 33
        '
        'XpPanel3
        '
        Me.XpPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpPanel3.AnimationRate = 25
        Me.XpPanel3.BackColor = System.Drawing.Color.Transparent
        Me.XpPanel3.Caption = "Task & Request"
        Me.XpPanel3.CaptionCornerType = UIComponents.CornerType.Top
        Me.XpPanel3.CaptionGradient.End = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel3.CaptionGradient.Start = System.Drawing.Color.White
        Me.XpPanel3.CaptionGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel3.CaptionUnderline = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel3.CollapsedGlyphs.Highlight = 3
        Me.XpPanel3.CollapsedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel3.CollapsedGlyphs.Normal = 2
        Me.XpPanel3.CollapsedGlyphs.Pressed = 3
        Me.XpPanel3.Controls.Add(Me.llChangeRequest)
        Me.XpPanel3.Controls.Add(Me.llTimesheet)
        Me.XpPanel3.ExpandedGlyphs.Highlight = 1
        Me.XpPanel3.ExpandedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel3.ExpandedGlyphs.Normal = 0
        Me.XpPanel3.ExpandedGlyphs.Pressed = 1
        Me.XpPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpPanel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XpPanel3.HorzAlignment = System.Drawing.StringAlignment.Near
        Me.XpPanel3.ImageItems.Highlight = 0
        Me.XpPanel3.ImageItems.ImageSet = Me.MediaItemImageSet
        Me.XpPanel3.ImageItems.Normal = 0
        Me.XpPanel3.ImageItems.Pressed = 0
        Me.XpPanel3.Location = New System.Drawing.Point(8, 160)
        Me.XpPanel3.Name = "XpPanel3"
        Me.XpPanel3.PanelGradient.End = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel3.PanelGradient.Start = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel3.PanelGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel3.Size = New System.Drawing.Size(211, 136)
        Me.XpPanel3.TabIndex = 2
        Me.XpPanel3.TextColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpPanel3.TextHighlightColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel3.VertAlignment = System.Drawing.StringAlignment.Center
        Me.XpPanel3.XPPanelStyle = UIComponents.XPPanelStyle.Custom
        '
        'llChangeRequest
        '
        Me.llChangeRequest.Image = CType(resources.GetObject("llChangeRequest.Image"), System.Drawing.Image)
        Me.llChangeRequest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llChangeRequest.Location = New System.Drawing.Point(16, 96)
        Me.llChangeRequest.Name = "llChangeRequest"
        Me.llChangeRequest.Size = New System.Drawing.Size(152, 23)
        Me.llChangeRequest.TabIndex = 1
        Me.llChangeRequest.TabStop = True
        Me.llChangeRequest.Text = "Change Request"
        Me.llChangeRequest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'llTimesheet
        '
        Me.llTimesheet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llTimesheet.ImageIndex = 13
        Me.llTimesheet.ImageList = Me.imageList1
        Me.llTimesheet.Location = New System.Drawing.Point(16, 64)
        Me.llTimesheet.Name = "llTimesheet"
        Me.llTimesheet.Size = New System.Drawing.Size(160, 23)
        Me.llTimesheet.TabIndex = 0
        Me.llTimesheet.TabStop = True
        Me.llTimesheet.Text = "Timesheet"
        Me.llTimesheet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XpPanel4
        '
        Me.XpPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpPanel4.AnimationRate = 25
        Me.XpPanel4.BackColor = System.Drawing.Color.Transparent
        Me.XpPanel4.Caption = "Analysis"
        Me.XpPanel4.CaptionCornerType = UIComponents.CornerType.Top
        Me.XpPanel4.CaptionGradient.End = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel4.CaptionGradient.Start = System.Drawing.Color.White
        Me.XpPanel4.CaptionGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel4.CaptionUnderline = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel4.CollapsedGlyphs.Highlight = 3
        Me.XpPanel4.CollapsedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel4.CollapsedGlyphs.Normal = 2
        Me.XpPanel4.CollapsedGlyphs.Pressed = 3
        Me.XpPanel4.Controls.Add(Me.llMining)
        Me.XpPanel4.Controls.Add(Me.llSearch)
        Me.XpPanel4.ExpandedGlyphs.Highlight = 1
        Me.XpPanel4.ExpandedGlyphs.ImageSet = Me.purpleGlyphsImageSet
        Me.XpPanel4.ExpandedGlyphs.Normal = 0
        Me.XpPanel4.ExpandedGlyphs.Pressed = 1
        Me.XpPanel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpPanel4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XpPanel4.HorzAlignment = System.Drawing.StringAlignment.Near
        Me.XpPanel4.ImageItems.Highlight = 0
        Me.XpPanel4.ImageItems.ImageSet = Me.MediaItemImageSet
        Me.XpPanel4.ImageItems.Normal = 0
        Me.XpPanel4.ImageItems.Pressed = 0
        Me.XpPanel4.Location = New System.Drawing.Point(8, 8)
        Me.XpPanel4.Name = "XpPanel4"
        Me.XpPanel4.PanelGradient.End = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel4.PanelGradient.Start = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XpPanel4.PanelGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.XpPanel4.Size = New System.Drawing.Size(211, 144)
        Me.XpPanel4.TabIndex = 3
        Me.XpPanel4.TextColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpPanel4.TextHighlightColors.Foreground = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpPanel4.VertAlignment = System.Drawing.StringAlignment.Center
        Me.XpPanel4.XPPanelStyle = UIComponents.XPPanelStyle.Custom
        '
        'llMining
        '
        Me.llMining.Image = CType(resources.GetObject("llMining.Image"), System.Drawing.Image)
        Me.llMining.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llMining.Location = New System.Drawing.Point(16, 104)
        Me.llMining.Name = "llMining"
        Me.llMining.Size = New System.Drawing.Size(152, 23)
        Me.llMining.TabIndex = 1
        Me.llMining.TabStop = True
        Me.llMining.Text = "Data Mining"
        Me.llMining.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'llSearch
        '
        Me.llSearch.Image = CType(resources.GetObject("llSearch.Image"), System.Drawing.Image)
        Me.llSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llSearch.Location = New System.Drawing.Point(16, 64)
        Me.llSearch.Name = "llSearch"
        Me.llSearch.Size = New System.Drawing.Size(160, 23)
        Me.llSearch.TabIndex = 0
        Me.llSearch.TabStop = True
        Me.llSearch.Text = "Search"
        Me.llSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'jaltavanMenu
        '
        Me.jaltavanMenu.BackColor = System.Drawing.Color.LightBlue
        Me.jaltavanMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.jaltavanMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AdministrationToolStripMenuItem, Me.ReportToolStripMenuItem, Me.ReportToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.jaltavanMenu.Location = New System.Drawing.Point(0, 0)
        Me.jaltavanMenu.Name = "jaltavanMenu"
        Me.jaltavanMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.jaltavanMenu.Size = New System.Drawing.Size(888, 24)
        Me.jaltavanMenu.TabIndex = 17
        Me.jaltavanMenu.Text = "MenuJaltavan"
        '
        'AdministrationToolStripMenuItem
        '
        Me.AdministrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCreateProject, Me.mnuOpenProject, Me.mnuCloseProject, Me.mnuSaveProject, Me.ToolStripSeparator3, Me.UserSetupToolStripMenuItem, Me.RoleSetupToolStripMenuItem, Me.ToolStripSeparator2, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.ToolStripSeparator4, Me.LogoutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.AdministrationToolStripMenuItem.Name = "AdministrationToolStripMenuItem"
        Me.AdministrationToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.AdministrationToolStripMenuItem.Text = "Project"
        '
        'mnuCreateProject
        '
        Me.mnuCreateProject.Image = CType(resources.GetObject("mnuCreateProject.Image"), System.Drawing.Image)
        Me.mnuCreateProject.Name = "mnuCreateProject"
        Me.mnuCreateProject.Size = New System.Drawing.Size(160, 22)
        Me.mnuCreateProject.Text = "Create Project"
        '
        'mnuOpenProject
        '
        Me.mnuOpenProject.Image = CType(resources.GetObject("mnuOpenProject.Image"), System.Drawing.Image)
        Me.mnuOpenProject.Name = "mnuOpenProject"
        Me.mnuOpenProject.Size = New System.Drawing.Size(160, 22)
        Me.mnuOpenProject.Text = "Open Project"
        '
        'mnuCloseProject
        '
        Me.mnuCloseProject.Image = CType(resources.GetObject("mnuCloseProject.Image"), System.Drawing.Image)
        Me.mnuCloseProject.Name = "mnuCloseProject"
        Me.mnuCloseProject.Size = New System.Drawing.Size(160, 22)
        Me.mnuCloseProject.Text = "Close Project"
        '
        'mnuSaveProject
        '
        Me.mnuSaveProject.Image = CType(resources.GetObject("mnuSaveProject.Image"), System.Drawing.Image)
        Me.mnuSaveProject.Name = "mnuSaveProject"
        Me.mnuSaveProject.Size = New System.Drawing.Size(160, 22)
        Me.mnuSaveProject.Text = "Save Project"
        Me.mnuSaveProject.ToolTipText = "Save Project"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(157, 6)
        '
        'UserSetupToolStripMenuItem
        '
        Me.UserSetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddUserToolStripMenuItem, Me.UpdateUserToolStripMenuItem, Me.DeleteUserToolStripMenuItem})
        Me.UserSetupToolStripMenuItem.Image = CType(resources.GetObject("UserSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UserSetupToolStripMenuItem.Name = "UserSetupToolStripMenuItem"
        Me.UserSetupToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.UserSetupToolStripMenuItem.Text = "User Maintenance"
        '
        'AddUserToolStripMenuItem
        '
        Me.AddUserToolStripMenuItem.Name = "AddUserToolStripMenuItem"
        Me.AddUserToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.AddUserToolStripMenuItem.Text = "Add User"
        '
        'UpdateUserToolStripMenuItem
        '
        Me.UpdateUserToolStripMenuItem.Name = "UpdateUserToolStripMenuItem"
        Me.UpdateUserToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.UpdateUserToolStripMenuItem.Text = "Update User"
        '
        'DeleteUserToolStripMenuItem
        '
        Me.DeleteUserToolStripMenuItem.Name = "DeleteUserToolStripMenuItem"
        Me.DeleteUserToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.DeleteUserToolStripMenuItem.Text = "Delete User"
        '
        'RoleSetupToolStripMenuItem
        '
        Me.RoleSetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddRoleToolStripMenuItem, Me.UpdateRoleToolStripMenuItem, Me.DeleteRoleToolStripMenuItem})
        Me.RoleSetupToolStripMenuItem.Image = CType(resources.GetObject("RoleSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RoleSetupToolStripMenuItem.Name = "RoleSetupToolStripMenuItem"
        Me.RoleSetupToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RoleSetupToolStripMenuItem.Text = "Role Maintenance"
        '
        'AddRoleToolStripMenuItem
        '
        Me.AddRoleToolStripMenuItem.Name = "AddRoleToolStripMenuItem"
        Me.AddRoleToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.AddRoleToolStripMenuItem.Text = "Add Role"
        '
        'UpdateRoleToolStripMenuItem
        '
        Me.UpdateRoleToolStripMenuItem.Name = "UpdateRoleToolStripMenuItem"
        Me.UpdateRoleToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.UpdateRoleToolStripMenuItem.Text = "Update Role"
        '
        'DeleteRoleToolStripMenuItem
        '
        Me.DeleteRoleToolStripMenuItem.Name = "DeleteRoleToolStripMenuItem"
        Me.DeleteRoleToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRoleToolStripMenuItem.Text = "Delete Role"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(157, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Image = CType(resources.GetObject("ExportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Image = CType(resources.GetObject("ImportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(157, 6)
        '
        'LogoutToolStripMenuItem
        '
        Me.LogoutToolStripMenuItem.Name = "LogoutToolStripMenuItem"
        Me.LogoutToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.LogoutToolStripMenuItem.Text = "Logout "
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ReportToolStripMenuItem.Text = "Tools"
        '
        'CreateToolStripMenuItem
        '
        Me.CreateToolStripMenuItem.Name = "CreateToolStripMenuItem"
        Me.CreateToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CreateToolStripMenuItem.Text = "Create/Update Subproject"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChangeWindowsSkinsToolStripMenuItem, Me.ChangeDataDirectoryToolStripMenuItem, Me.ChangeHelpMessageBoxToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ChangeWindowsSkinsToolStripMenuItem
        '
        Me.ChangeWindowsSkinsToolStripMenuItem.Name = "ChangeWindowsSkinsToolStripMenuItem"
        Me.ChangeWindowsSkinsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ChangeWindowsSkinsToolStripMenuItem.Text = "Change Windows Skins"
        '
        'ChangeDataDirectoryToolStripMenuItem
        '
        Me.ChangeDataDirectoryToolStripMenuItem.Name = "ChangeDataDirectoryToolStripMenuItem"
        Me.ChangeDataDirectoryToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ChangeDataDirectoryToolStripMenuItem.Text = "Change Data Directory"
        '
        'ChangeHelpMessageBoxToolStripMenuItem
        '
        Me.ChangeHelpMessageBoxToolStripMenuItem.Name = "ChangeHelpMessageBoxToolStripMenuItem"
        Me.ChangeHelpMessageBoxToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ChangeHelpMessageBoxToolStripMenuItem.Text = "Change Help Message Box"
        '
        'ReportToolStripMenuItem1
        '
        Me.ReportToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectStatusReportsToolStripMenuItem, Me.ResourcesManagementReportsToolStripMenuItem, Me.MerageChartsToolStripMenuItem, Me.ToolStripSeparator5, Me.CurrentProjectMenu})
        Me.ReportToolStripMenuItem1.Name = "ReportToolStripMenuItem1"
        Me.ReportToolStripMenuItem1.Size = New System.Drawing.Size(52, 20)
        Me.ReportToolStripMenuItem1.Text = "Report"
        '
        'ProjectStatusReportsToolStripMenuItem
        '
        Me.ProjectStatusReportsToolStripMenuItem.Image = CType(resources.GetObject("ProjectStatusReportsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProjectStatusReportsToolStripMenuItem.Name = "ProjectStatusReportsToolStripMenuItem"
        Me.ProjectStatusReportsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ProjectStatusReportsToolStripMenuItem.Text = "Projects Status Report"
        '
        'ResourcesManagementReportsToolStripMenuItem
        '
        Me.ResourcesManagementReportsToolStripMenuItem.Image = CType(resources.GetObject("ResourcesManagementReportsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResourcesManagementReportsToolStripMenuItem.Name = "ResourcesManagementReportsToolStripMenuItem"
        Me.ResourcesManagementReportsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ResourcesManagementReportsToolStripMenuItem.Text = "Overall Resources Allocation Report"
        '
        'MerageChartsToolStripMenuItem
        '
        Me.MerageChartsToolStripMenuItem.Image = CType(resources.GetObject("MerageChartsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MerageChartsToolStripMenuItem.Name = "MerageChartsToolStripMenuItem"
        Me.MerageChartsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.MerageChartsToolStripMenuItem.Text = "Merge Gantt Charts"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(243, 6)
        '
        'CurrentProjectMenu
        '
        Me.CurrentProjectMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SummaryToolStripMenuItem, Me.TopLevelToolStripMenuItem, Me.MilestonesToolStripMenuItem, Me.CurrentAccumulateToolStripMenuItem, Me.BudgetToolStripMenuItem, Me.AssignmentsToolStripMenuItem})
        Me.CurrentProjectMenu.Name = "CurrentProjectMenu"
        Me.CurrentProjectMenu.Size = New System.Drawing.Size(246, 22)
        Me.CurrentProjectMenu.Text = "Current Project"
        '
        'SummaryToolStripMenuItem
        '
        Me.SummaryToolStripMenuItem.Name = "SummaryToolStripMenuItem"
        Me.SummaryToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.SummaryToolStripMenuItem.Text = "Summary"
        '
        'TopLevelToolStripMenuItem
        '
        Me.TopLevelToolStripMenuItem.Name = "TopLevelToolStripMenuItem"
        Me.TopLevelToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.TopLevelToolStripMenuItem.Text = "Top-Level"
        '
        'MilestonesToolStripMenuItem
        '
        Me.MilestonesToolStripMenuItem.Name = "MilestonesToolStripMenuItem"
        Me.MilestonesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.MilestonesToolStripMenuItem.Text = "Milestones"
        '
        'CurrentAccumulateToolStripMenuItem
        '
        Me.CurrentAccumulateToolStripMenuItem.Name = "CurrentAccumulateToolStripMenuItem"
        Me.CurrentAccumulateToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.CurrentAccumulateToolStripMenuItem.Text = "Current Activities"
        '
        'BudgetToolStripMenuItem
        '
        Me.BudgetToolStripMenuItem.Name = "BudgetToolStripMenuItem"
        Me.BudgetToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.BudgetToolStripMenuItem.Text = "Budget"
        '
        'AssignmentsToolStripMenuItem
        '
        Me.AssignmentsToolStripMenuItem.Name = "AssignmentsToolStripMenuItem"
        Me.AssignmentsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.AssignmentsToolStripMenuItem.Text = "Assignments"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutJALTAVANToolStripMenuItem, Me.OnlineHelpToolStripMenuItem, Me.ToolStripSeparator1, Me.TechnicalSupportToolStripMenuItem, Me.ProductRegistrationToolStripMenuItem, Me.BuyRealProject2007ToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutJALTAVANToolStripMenuItem
        '
        Me.AboutJALTAVANToolStripMenuItem.Image = CType(resources.GetObject("AboutJALTAVANToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutJALTAVANToolStripMenuItem.Name = "AboutJALTAVANToolStripMenuItem"
        Me.AboutJALTAVANToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.AboutJALTAVANToolStripMenuItem.Text = "About Real Project"
        '
        'OnlineHelpToolStripMenuItem
        '
        Me.OnlineHelpToolStripMenuItem.Image = CType(resources.GetObject("OnlineHelpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OnlineHelpToolStripMenuItem.Name = "OnlineHelpToolStripMenuItem"
        Me.OnlineHelpToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.OnlineHelpToolStripMenuItem.Text = "Real Project Website"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(206, 6)
        '
        'TechnicalSupportToolStripMenuItem
        '
        Me.TechnicalSupportToolStripMenuItem.Image = CType(resources.GetObject("TechnicalSupportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TechnicalSupportToolStripMenuItem.Name = "TechnicalSupportToolStripMenuItem"
        Me.TechnicalSupportToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.TechnicalSupportToolStripMenuItem.Text = "Frequently Asked Questions"
        '
        'ProductRegistrationToolStripMenuItem
        '
        Me.ProductRegistrationToolStripMenuItem.Image = CType(resources.GetObject("ProductRegistrationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProductRegistrationToolStripMenuItem.Name = "ProductRegistrationToolStripMenuItem"
        Me.ProductRegistrationToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ProductRegistrationToolStripMenuItem.Text = "Product Activation"
        '
        'BuyRealProject2007ToolStripMenuItem
        '
        Me.BuyRealProject2007ToolStripMenuItem.Image = CType(resources.GetObject("BuyRealProject2007ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BuyRealProject2007ToolStripMenuItem.Name = "BuyRealProject2007ToolStripMenuItem"
        Me.BuyRealProject2007ToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.BuyRealProject2007ToolStripMenuItem.Text = "Buy Real Project"
        '
        'Timer1
        '
        Me.Timer1.Interval = 300000
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Help\RealProject.chm")
        '
        'SkinEngine1
        '
        Me.SkinEngine1.SerialNumber = "YOUR_IRISSKIN_SERIAL_NUMBER"
        Me.SkinEngine1.SkinFile = Nothing
        Me.SkinEngine1.SkinStreamMain = CType(resources.GetObject("SkinEngine1.SkinStreamMain"), System.IO.Stream)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.tsMain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(888, 37)
        Me.Panel1.TabIndex = 51
        '
        'tsMain
        '
        Me.tsMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCreate, Me.tsOpen, Me.tsClose, Me.tsSaveAll, Me.tsOnline, Me.tsKA, Me.tsDocument, Me.tsChangeRequest, Me.tsTimesheet, Me.tsSearch, Me.tsDataMining, Me.tsUserRole, Me.tsSetting, Me.tsExpand})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(886, 35)
        Me.tsMain.TabIndex = 0
        Me.tsMain.Text = "Main Toolbar"
        '
        'tsCreate
        '
        Me.tsCreate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCreate.Image = CType(resources.GetObject("tsCreate.Image"), System.Drawing.Image)
        Me.tsCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCreate.Name = "tsCreate"
        Me.tsCreate.Size = New System.Drawing.Size(28, 32)
        Me.tsCreate.ToolTipText = "Create Project"
        '
        'tsOpen
        '
        Me.tsOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOpen.Image = CType(resources.GetObject("tsOpen.Image"), System.Drawing.Image)
        Me.tsOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOpen.Name = "tsOpen"
        Me.tsOpen.Size = New System.Drawing.Size(28, 32)
        Me.tsOpen.ToolTipText = "Open Project"
        '
        'tsClose
        '
        Me.tsClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsClose.Image = CType(resources.GetObject("tsClose.Image"), System.Drawing.Image)
        Me.tsClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsClose.Name = "tsClose"
        Me.tsClose.Size = New System.Drawing.Size(28, 32)
        Me.tsClose.ToolTipText = "Close Project"
        '
        'tsSaveAll
        '
        Me.tsSaveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSaveAll.Image = CType(resources.GetObject("tsSaveAll.Image"), System.Drawing.Image)
        Me.tsSaveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSaveAll.Name = "tsSaveAll"
        Me.tsSaveAll.Size = New System.Drawing.Size(28, 32)
        Me.tsSaveAll.ToolTipText = "Save project"
        '
        'tsOnline
        '
        Me.tsOnline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOnline.Image = CType(resources.GetObject("tsOnline.Image"), System.Drawing.Image)
        Me.tsOnline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOnline.Name = "tsOnline"
        Me.tsOnline.Size = New System.Drawing.Size(28, 32)
        Me.tsOnline.ToolTipText = "Login Server"
        '
        'tsKA
        '
        Me.tsKA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsKA.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKSummary, Me.mnuKProjectCharter, Me.mnuKSOW, Me.mnuKWBS, Me.mnuKChart, Me.mnuKCost, Me.mnuKRisk, Me.mnuKChangeControl, Me.mnuKTeam, Me.mnuKCP, Me.mnuKClosure})
        Me.tsKA.Image = CType(resources.GetObject("tsKA.Image"), System.Drawing.Image)
        Me.tsKA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsKA.Name = "tsKA"
        Me.tsKA.Size = New System.Drawing.Size(37, 32)
        Me.tsKA.ToolTipText = "Project Menu"
        '
        'mnuKSummary
        '
        Me.mnuKSummary.Name = "mnuKSummary"
        Me.mnuKSummary.Size = New System.Drawing.Size(203, 22)
        Me.mnuKSummary.Text = "Summary"
        Me.mnuKSummary.ToolTipText = "Summary"
        '
        'mnuKProjectCharter
        '
        Me.mnuKProjectCharter.Name = "mnuKProjectCharter"
        Me.mnuKProjectCharter.Size = New System.Drawing.Size(203, 22)
        Me.mnuKProjectCharter.Text = "Project Charter"
        Me.mnuKProjectCharter.ToolTipText = "Project Charter"
        '
        'mnuKSOW
        '
        Me.mnuKSOW.Name = "mnuKSOW"
        Me.mnuKSOW.Size = New System.Drawing.Size(203, 22)
        Me.mnuKSOW.Text = "Scope of Work"
        Me.mnuKSOW.ToolTipText = "Scope of Work"
        '
        'mnuKWBS
        '
        Me.mnuKWBS.Name = "mnuKWBS"
        Me.mnuKWBS.Size = New System.Drawing.Size(203, 22)
        Me.mnuKWBS.Text = "Work Breakdown Structure"
        Me.mnuKWBS.ToolTipText = "Work Breakdown Structure"
        '
        'mnuKChart
        '
        Me.mnuKChart.Name = "mnuKChart"
        Me.mnuKChart.Size = New System.Drawing.Size(203, 22)
        Me.mnuKChart.Text = "Chart"
        Me.mnuKChart.ToolTipText = "Chart"
        '
        'mnuKCost
        '
        Me.mnuKCost.Name = "mnuKCost"
        Me.mnuKCost.Size = New System.Drawing.Size(203, 22)
        Me.mnuKCost.Text = "Cost"
        Me.mnuKCost.ToolTipText = "Cost"
        '
        'mnuKRisk
        '
        Me.mnuKRisk.Name = "mnuKRisk"
        Me.mnuKRisk.Size = New System.Drawing.Size(203, 22)
        Me.mnuKRisk.Text = "Risk Register"
        Me.mnuKRisk.ToolTipText = "Risk Register"
        '
        'mnuKChangeControl
        '
        Me.mnuKChangeControl.Name = "mnuKChangeControl"
        Me.mnuKChangeControl.Size = New System.Drawing.Size(203, 22)
        Me.mnuKChangeControl.Text = "Change Control"
        Me.mnuKChangeControl.ToolTipText = "Change Control"
        '
        'mnuKTeam
        '
        Me.mnuKTeam.Name = "mnuKTeam"
        Me.mnuKTeam.Size = New System.Drawing.Size(203, 22)
        Me.mnuKTeam.Text = "Team"
        Me.mnuKTeam.ToolTipText = "Team"
        '
        'mnuKCP
        '
        Me.mnuKCP.Name = "mnuKCP"
        Me.mnuKCP.Size = New System.Drawing.Size(203, 22)
        Me.mnuKCP.Text = "Communication Plan"
        Me.mnuKCP.ToolTipText = "Communication Plan"
        '
        'mnuKClosure
        '
        Me.mnuKClosure.Name = "mnuKClosure"
        Me.mnuKClosure.Size = New System.Drawing.Size(203, 22)
        Me.mnuKClosure.Text = "Closure Administration"
        Me.mnuKClosure.ToolTipText = "Closure Administration"
        '
        'tsDocument
        '
        Me.tsDocument.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDocument.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDSummary, Me.mnuDProjectCharter, Me.mnuDSOW, Me.mnuDWBS, Me.mnuDChart, Me.mnuDCost, Me.mnuDRisk, Me.mnuDChangeControl, Me.mnuDTeam, Me.mnuDCP, Me.mnuDClosure})
        Me.tsDocument.Image = CType(resources.GetObject("tsDocument.Image"), System.Drawing.Image)
        Me.tsDocument.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDocument.Name = "tsDocument"
        Me.tsDocument.Size = New System.Drawing.Size(37, 32)
        Me.tsDocument.ToolTipText = "Project Document"
        '
        'mnuDSummary
        '
        Me.mnuDSummary.Name = "mnuDSummary"
        Me.mnuDSummary.Size = New System.Drawing.Size(203, 22)
        Me.mnuDSummary.Text = "Summary"
        Me.mnuDSummary.ToolTipText = "Summary"
        '
        'mnuDProjectCharter
        '
        Me.mnuDProjectCharter.Name = "mnuDProjectCharter"
        Me.mnuDProjectCharter.Size = New System.Drawing.Size(203, 22)
        Me.mnuDProjectCharter.Text = "Project Charter"
        Me.mnuDProjectCharter.ToolTipText = "Project Charter"
        '
        'mnuDSOW
        '
        Me.mnuDSOW.Name = "mnuDSOW"
        Me.mnuDSOW.Size = New System.Drawing.Size(203, 22)
        Me.mnuDSOW.Text = "Scope of Work"
        Me.mnuDSOW.ToolTipText = "Scope of Work"
        '
        'mnuDWBS
        '
        Me.mnuDWBS.Name = "mnuDWBS"
        Me.mnuDWBS.Size = New System.Drawing.Size(203, 22)
        Me.mnuDWBS.Text = "Work Breakdown Structure"
        Me.mnuDWBS.ToolTipText = "Work Breakdown Structure"
        '
        'mnuDChart
        '
        Me.mnuDChart.Name = "mnuDChart"
        Me.mnuDChart.Size = New System.Drawing.Size(203, 22)
        Me.mnuDChart.Text = "Chart"
        Me.mnuDChart.ToolTipText = "Chart"
        '
        'mnuDCost
        '
        Me.mnuDCost.Name = "mnuDCost"
        Me.mnuDCost.Size = New System.Drawing.Size(203, 22)
        Me.mnuDCost.Text = "Cost"
        Me.mnuDCost.ToolTipText = "Cost"
        '
        'mnuDRisk
        '
        Me.mnuDRisk.Name = "mnuDRisk"
        Me.mnuDRisk.Size = New System.Drawing.Size(203, 22)
        Me.mnuDRisk.Text = "Risk Register"
        Me.mnuDRisk.ToolTipText = "Risk Register"
        '
        'mnuDChangeControl
        '
        Me.mnuDChangeControl.Name = "mnuDChangeControl"
        Me.mnuDChangeControl.Size = New System.Drawing.Size(203, 22)
        Me.mnuDChangeControl.Text = "Change Control"
        Me.mnuDChangeControl.ToolTipText = "Change Control"
        '
        'mnuDTeam
        '
        Me.mnuDTeam.Name = "mnuDTeam"
        Me.mnuDTeam.Size = New System.Drawing.Size(203, 22)
        Me.mnuDTeam.Text = "Team"
        Me.mnuDTeam.ToolTipText = "Team"
        '
        'mnuDCP
        '
        Me.mnuDCP.Name = "mnuDCP"
        Me.mnuDCP.Size = New System.Drawing.Size(203, 22)
        Me.mnuDCP.Text = "Communication Plan"
        Me.mnuDCP.ToolTipText = "Communication Plan"
        '
        'mnuDClosure
        '
        Me.mnuDClosure.Name = "mnuDClosure"
        Me.mnuDClosure.Size = New System.Drawing.Size(203, 22)
        Me.mnuDClosure.Text = "Closure Administration"
        Me.mnuDClosure.ToolTipText = "Closure Administration"
        '
        'tsChangeRequest
        '
        Me.tsChangeRequest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsChangeRequest.Image = CType(resources.GetObject("tsChangeRequest.Image"), System.Drawing.Image)
        Me.tsChangeRequest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsChangeRequest.Name = "tsChangeRequest"
        Me.tsChangeRequest.Size = New System.Drawing.Size(28, 32)
        Me.tsChangeRequest.ToolTipText = "Change Request"
        '
        'tsTimesheet
        '
        Me.tsTimesheet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTimesheet.Image = CType(resources.GetObject("tsTimesheet.Image"), System.Drawing.Image)
        Me.tsTimesheet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTimesheet.Name = "tsTimesheet"
        Me.tsTimesheet.Size = New System.Drawing.Size(28, 32)
        Me.tsTimesheet.ToolTipText = "Timesheet"
        '
        'tsSearch
        '
        Me.tsSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearch.Image = CType(resources.GetObject("tsSearch.Image"), System.Drawing.Image)
        Me.tsSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearch.Name = "tsSearch"
        Me.tsSearch.Size = New System.Drawing.Size(28, 32)
        Me.tsSearch.ToolTipText = "Search"
        '
        'tsDataMining
        '
        Me.tsDataMining.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDataMining.Image = CType(resources.GetObject("tsDataMining.Image"), System.Drawing.Image)
        Me.tsDataMining.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDataMining.Name = "tsDataMining"
        Me.tsDataMining.Size = New System.Drawing.Size(28, 32)
        Me.tsDataMining.ToolTipText = "Data Mining"
        '
        'tsUserRole
        '
        Me.tsUserRole.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsUserRole.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUUser, Me.mnuURole})
        Me.tsUserRole.Image = CType(resources.GetObject("tsUserRole.Image"), System.Drawing.Image)
        Me.tsUserRole.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsUserRole.Name = "tsUserRole"
        Me.tsUserRole.Size = New System.Drawing.Size(37, 32)
        Me.tsUserRole.ToolTipText = "User & Role Maintenance"
        '
        'mnuUUser
        '
        Me.mnuUUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUAddUser, Me.mnuUUpdate, Me.mnuUDeleteUser})
        Me.mnuUUser.Name = "mnuUUser"
        Me.mnuUUser.Size = New System.Drawing.Size(160, 22)
        Me.mnuUUser.Text = "User Maintenance"
        Me.mnuUUser.ToolTipText = "User Maintenance"
        '
        'mnuUAddUser
        '
        Me.mnuUAddUser.Name = "mnuUAddUser"
        Me.mnuUAddUser.Size = New System.Drawing.Size(134, 22)
        Me.mnuUAddUser.Text = "Add User"
        Me.mnuUAddUser.ToolTipText = "Add User"
        '
        'mnuUUpdate
        '
        Me.mnuUUpdate.Name = "mnuUUpdate"
        Me.mnuUUpdate.Size = New System.Drawing.Size(134, 22)
        Me.mnuUUpdate.Text = "Update User"
        Me.mnuUUpdate.ToolTipText = "Update User"
        '
        'mnuUDeleteUser
        '
        Me.mnuUDeleteUser.Name = "mnuUDeleteUser"
        Me.mnuUDeleteUser.Size = New System.Drawing.Size(134, 22)
        Me.mnuUDeleteUser.Text = "Delete User"
        Me.mnuUDeleteUser.ToolTipText = "Delete User"
        '
        'mnuURole
        '
        Me.mnuURole.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRAddRole, Me.mnuRUpdateRole, Me.mnuRDeleteRole})
        Me.mnuURole.Name = "mnuURole"
        Me.mnuURole.Size = New System.Drawing.Size(160, 22)
        Me.mnuURole.Text = "Role Maintenance"
        Me.mnuURole.ToolTipText = "Role Maintenance"
        '
        'mnuRAddRole
        '
        Me.mnuRAddRole.Name = "mnuRAddRole"
        Me.mnuRAddRole.Size = New System.Drawing.Size(133, 22)
        Me.mnuRAddRole.Text = "Add Role"
        Me.mnuRAddRole.ToolTipText = "Add Role"
        '
        'mnuRUpdateRole
        '
        Me.mnuRUpdateRole.Name = "mnuRUpdateRole"
        Me.mnuRUpdateRole.Size = New System.Drawing.Size(133, 22)
        Me.mnuRUpdateRole.Text = "Update Role"
        Me.mnuRUpdateRole.ToolTipText = "Update Role"
        '
        'mnuRDeleteRole
        '
        Me.mnuRDeleteRole.Name = "mnuRDeleteRole"
        Me.mnuRDeleteRole.Size = New System.Drawing.Size(133, 22)
        Me.mnuRDeleteRole.Text = "Delete Role"
        Me.mnuRDeleteRole.ToolTipText = "Delete Role"
        '
        'tsSetting
        '
        Me.tsSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSetting.Image = CType(resources.GetObject("tsSetting.Image"), System.Drawing.Image)
        Me.tsSetting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSetting.Name = "tsSetting"
        Me.tsSetting.Size = New System.Drawing.Size(28, 32)
        Me.tsSetting.Text = "ToolStripButton10"
        Me.tsSetting.ToolTipText = "Rotate Left Panel Menu"
        '
        'tsExpand
        '
        Me.tsExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExpand.Image = CType(resources.GetObject("tsExpand.Image"), System.Drawing.Image)
        Me.tsExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExpand.Name = "tsExpand"
        Me.tsExpand.Size = New System.Drawing.Size(28, 32)
        Me.tsExpand.ToolTipText = "Open/Close Left Panel"
        '
        'frmMainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(888, 753)
        Me.Controls.Add(Me.plcentre)
        Me.Controls.Add(Me.XpPanelGroup1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.jaltavanMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.jaltavanMenu
        Me.Name = "frmMainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Real Project"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.plcentre.ResumeLayout(False)
        CType(Me.XpPanelGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpPanelGroup1.ResumeLayout(False)
        Me.XpPanel1.ResumeLayout(False)
        Me.XpPanel2.ResumeLayout(False)
        Me.XpPanel3.ResumeLayout(False)
        Me.XpPanel4.ResumeLayout(False)
        Me.jaltavanMenu.ResumeLayout(False)
        Me.jaltavanMenu.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
