<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogonForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents blRemote As jaltavan.SkinControls.SkinButton
    Friend WithEvents btOption As jaltavan.SkinControls.SkinButton
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents gbConfig As Indigo.CollapsibleGroupBox
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents purpleGlyphsImageSet As UIComponents.ImageSet
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogonForm))
        Me.lblCompany = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.lblUserID = New System.Windows.Forms.Label
        Me.blRemote = New jaltavan.SkinControls.SkinButton
        Me.btOption = New jaltavan.SkinControls.SkinButton
        Me.lblProductName = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.gbConfig = New Indigo.CollapsibleGroupBox
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.lblServer = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbLanguage = New System.Windows.Forms.ComboBox
        Me.purpleGlyphsImageSet = New UIComponents.ImageSet
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblCompany, "lblCompany")
        Me.lblCompany.Name = "lblCompany"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'txtPassword
        '
        Me.HelpProvider1.SetHelpString(Me.txtPassword, resources.GetString("txtPassword.HelpString"))
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        Me.HelpProvider1.SetShowHelp(Me.txtPassword, CType(resources.GetObject("txtPassword.ShowHelp"), Boolean))
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.Name = "lblPassword"
        '
        'txtUserID
        '
        Me.HelpProvider1.SetHelpString(Me.txtUserID, resources.GetString("txtUserID.HelpString"))
        resources.ApplyResources(Me.txtUserID, "txtUserID")
        Me.txtUserID.Name = "txtUserID"
        Me.HelpProvider1.SetShowHelp(Me.txtUserID, CType(resources.GetObject("txtUserID.ShowHelp"), Boolean))
        '
        'lblUserID
        '
        Me.lblUserID.BackColor = System.Drawing.Color.Transparent
        Me.lblUserID.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblUserID, "lblUserID")
        Me.lblUserID.Name = "lblUserID"
        '
        'blRemote
        '
        Me.HelpProvider1.SetHelpString(Me.blRemote, resources.GetString("blRemote.HelpString"))
        resources.ApplyResources(Me.blRemote, "blRemote")
        Me.blRemote.Name = "blRemote"
        Me.HelpProvider1.SetShowHelp(Me.blRemote, CType(resources.GetObject("blRemote.ShowHelp"), Boolean))
        '
        'btOption
        '
        Me.HelpProvider1.SetHelpString(Me.btOption, resources.GetString("btOption.HelpString"))
        resources.ApplyResources(Me.btOption, "btOption")
        Me.btOption.Name = "btOption"
        Me.HelpProvider1.SetShowHelp(Me.btOption, CType(resources.GetObject("btOption.ShowHelp"), Boolean))
        '
        'lblProductName
        '
        Me.lblProductName.BackColor = System.Drawing.Color.Transparent
        Me.lblProductName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.lblProductName, "lblProductName")
        Me.lblProductName.ForeColor = System.Drawing.Color.Brown
        Me.lblProductName.Name = "lblProductName"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkVisited = True
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'gbConfig
        '
        Me.gbConfig.BackColor = System.Drawing.Color.Transparent
        Me.gbConfig.Controls.Add(Me.txtServer)
        Me.gbConfig.Controls.Add(Me.lblServer)
        Me.gbConfig.Controls.Add(Me.Label1)
        Me.gbConfig.Controls.Add(Me.cmbLanguage)
        resources.ApplyResources(Me.gbConfig, "gbConfig")
        Me.gbConfig.Name = "gbConfig"
        Me.gbConfig.TabStop = False
        '
        'txtServer
        '
        Me.HelpProvider1.SetHelpString(Me.txtServer, resources.GetString("txtServer.HelpString"))
        resources.ApplyResources(Me.txtServer, "txtServer")
        Me.txtServer.Name = "txtServer"
        Me.HelpProvider1.SetShowHelp(Me.txtServer, CType(resources.GetObject("txtServer.ShowHelp"), Boolean))
        '
        'lblServer
        '
        resources.ApplyResources(Me.lblServer, "lblServer")
        Me.lblServer.Name = "lblServer"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbLanguage
        '
        Me.HelpProvider1.SetHelpString(Me.cmbLanguage, resources.GetString("cmbLanguage.HelpString"))
        resources.ApplyResources(Me.cmbLanguage, "cmbLanguage")
        Me.cmbLanguage.Items.AddRange(New Object() {resources.GetString("cmbLanguage.Items")})
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.HelpProvider1.SetShowHelp(Me.cmbLanguage, CType(resources.GetObject("cmbLanguage.ShowHelp"), Boolean))
        '
        'purpleGlyphsImageSet
        '
        Me.purpleGlyphsImageSet.Images.AddRange(New System.Drawing.Image() {CType(resources.GetObject("purpleGlyphsImageSet.Images"), System.Drawing.Image), CType(resources.GetObject("purpleGlyphsImageSet.Images1"), System.Drawing.Image), CType(resources.GetObject("purpleGlyphsImageSet.Images2"), System.Drawing.Image), CType(resources.GetObject("purpleGlyphsImageSet.Images3"), System.Drawing.Image)})
        Me.purpleGlyphsImageSet.Size = New System.Drawing.Size(21, 21)
        Me.purpleGlyphsImageSet.TransparentColor = System.Drawing.Color.Empty
        '
        'btCancel
        '
        Me.HelpProvider1.SetHelpString(Me.btCancel, resources.GetString("btCancel.HelpString"))
        resources.ApplyResources(Me.btCancel, "btCancel")
        Me.btCancel.Name = "btCancel"
        Me.HelpProvider1.SetShowHelp(Me.btCancel, CType(resources.GetObject("btCancel.ShowHelp"), Boolean))
        '
        'frmLogonForm
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.gbConfig)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.btOption)
        Me.Controls.Add(Me.blRemote)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.lblPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogonForm"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbConfig.ResumeLayout(False)
        Me.gbConfig.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
