<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.gbUserDetails = New Indigo.CollapsibleGroupBox
        Me.btUserList = New jaltavan.SkinControls.SkinButton
        Me.txtPrivatekey = New System.Windows.Forms.TextBox
        Me.lblPrivatekey = New System.Windows.Forms.Label
        Me.cmbWindowskin = New System.Windows.Forms.ComboBox
        Me.lblWindowSkin = New System.Windows.Forms.Label
        Me.cmbLanguage = New System.Windows.Forms.ComboBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.txtMobileNo = New System.Windows.Forms.TextBox
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtDepartment = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtFirstname = New System.Windows.Forms.TextBox
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.lblMobileNo = New System.Windows.Forms.Label
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.Title = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblFirstname = New System.Windows.Forms.Label
        Me.lblSurname = New System.Windows.Forms.Label
        Me.chkDisable = New jaltavan.SkinControls.SkinCheckBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblUserid = New System.Windows.Forms.Label
        Me.btSave = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.gbUserDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbUserDetails
        '
        Me.gbUserDetails.Controls.Add(Me.btUserList)
        Me.gbUserDetails.Controls.Add(Me.txtPrivatekey)
        Me.gbUserDetails.Controls.Add(Me.lblPrivatekey)
        Me.gbUserDetails.Controls.Add(Me.cmbWindowskin)
        Me.gbUserDetails.Controls.Add(Me.lblWindowSkin)
        Me.gbUserDetails.Controls.Add(Me.cmbLanguage)
        Me.gbUserDetails.Controls.Add(Me.lblLanguage)
        Me.gbUserDetails.Controls.Add(Me.txtMobileNo)
        Me.gbUserDetails.Controls.Add(Me.txtTelephone)
        Me.gbUserDetails.Controls.Add(Me.txtEmail)
        Me.gbUserDetails.Controls.Add(Me.txtTitle)
        Me.gbUserDetails.Controls.Add(Me.txtDepartment)
        Me.gbUserDetails.Controls.Add(Me.txtCompany)
        Me.gbUserDetails.Controls.Add(Me.txtFirstname)
        Me.gbUserDetails.Controls.Add(Me.txtSurname)
        Me.gbUserDetails.Controls.Add(Me.lblMobileNo)
        Me.gbUserDetails.Controls.Add(Me.lblTelephone)
        Me.gbUserDetails.Controls.Add(Me.lblEmail)
        Me.gbUserDetails.Controls.Add(Me.Title)
        Me.gbUserDetails.Controls.Add(Me.lblDepartment)
        Me.gbUserDetails.Controls.Add(Me.lblCompany)
        Me.gbUserDetails.Controls.Add(Me.lblFirstname)
        Me.gbUserDetails.Controls.Add(Me.lblSurname)
        Me.gbUserDetails.Controls.Add(Me.chkDisable)
        Me.gbUserDetails.Controls.Add(Me.txtPassword)
        Me.gbUserDetails.Controls.Add(Me.txtUserID)
        Me.gbUserDetails.Controls.Add(Me.lblPassword)
        Me.gbUserDetails.Controls.Add(Me.lblUserid)
        Me.gbUserDetails.Location = New System.Drawing.Point(8, 8)
        Me.gbUserDetails.Name = "gbUserDetails"
        Me.gbUserDetails.Size = New System.Drawing.Size(368, 440)
        Me.gbUserDetails.TabIndex = 0
        Me.gbUserDetails.TabStop = False
        Me.gbUserDetails.Text = "User Details"
        '
        'btUserList
        '
        Me.btUserList.BackColor = System.Drawing.Color.CornflowerBlue
        Me.btUserList.Image = CType(resources.GetObject("btUserList.Image"), System.Drawing.Image)
        Me.btUserList.Location = New System.Drawing.Point(304, 24)
        Me.btUserList.Name = "btUserList"
        Me.btUserList.Size = New System.Drawing.Size(48, 23)
        Me.btUserList.TabIndex = 28
        Me.btUserList.UseVisualStyleBackColor = False
        '
        'txtPrivatekey
        '
        Me.txtPrivatekey.Location = New System.Drawing.Point(96, 408)
        Me.txtPrivatekey.Name = "txtPrivatekey"
        Me.txtPrivatekey.Size = New System.Drawing.Size(192, 20)
        Me.txtPrivatekey.TabIndex = 27
        '
        'lblPrivatekey
        '
        Me.lblPrivatekey.Location = New System.Drawing.Point(32, 408)
        Me.lblPrivatekey.Name = "lblPrivatekey"
        Me.lblPrivatekey.Size = New System.Drawing.Size(64, 23)
        Me.lblPrivatekey.TabIndex = 26
        Me.lblPrivatekey.Text = "Private Key"
        '
        'cmbWindowskin
        '
        Me.cmbWindowskin.Location = New System.Drawing.Point(96, 376)
        Me.cmbWindowskin.Name = "cmbWindowskin"
        Me.cmbWindowskin.Size = New System.Drawing.Size(192, 21)
        Me.cmbWindowskin.TabIndex = 25
        '
        'lblWindowSkin
        '
        Me.lblWindowSkin.Location = New System.Drawing.Point(16, 376)
        Me.lblWindowSkin.Name = "lblWindowSkin"
        Me.lblWindowSkin.Size = New System.Drawing.Size(80, 23)
        Me.lblWindowSkin.TabIndex = 24
        Me.lblWindowSkin.Text = "Windows Skin"
        '
        'cmbLanguage
        '
        Me.cmbLanguage.Location = New System.Drawing.Point(96, 344)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(192, 21)
        Me.cmbLanguage.TabIndex = 23
        '
        'lblLanguage
        '
        Me.lblLanguage.Location = New System.Drawing.Point(32, 344)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(56, 23)
        Me.lblLanguage.TabIndex = 22
        Me.lblLanguage.Text = "Language"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(96, 312)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(192, 20)
        Me.txtMobileNo.TabIndex = 21
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(96, 280)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(192, 20)
        Me.txtTelephone.TabIndex = 20
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(96, 248)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(192, 20)
        Me.txtEmail.TabIndex = 19
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(96, 216)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(192, 20)
        Me.txtTitle.TabIndex = 18
        '
        'txtDepartment
        '
        Me.txtDepartment.Location = New System.Drawing.Point(96, 184)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(192, 20)
        Me.txtDepartment.TabIndex = 17
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(96, 152)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(192, 20)
        Me.txtCompany.TabIndex = 16
        '
        'txtFirstname
        '
        Me.txtFirstname.Location = New System.Drawing.Point(96, 120)
        Me.txtFirstname.Name = "txtFirstname"
        Me.txtFirstname.Size = New System.Drawing.Size(192, 20)
        Me.txtFirstname.TabIndex = 15
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(96, 88)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(192, 20)
        Me.txtSurname.TabIndex = 14
        '
        'lblMobileNo
        '
        Me.lblMobileNo.Location = New System.Drawing.Point(32, 312)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(64, 23)
        Me.lblMobileNo.TabIndex = 13
        Me.lblMobileNo.Text = "Mobile No."
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(32, 280)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(64, 23)
        Me.lblTelephone.TabIndex = 12
        Me.lblTelephone.Text = "Telephone"
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(56, 248)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(40, 16)
        Me.lblEmail.TabIndex = 11
        Me.lblEmail.Text = "Email"
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(64, 216)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(40, 23)
        Me.Title.TabIndex = 10
        Me.Title.Text = "Title"
        '
        'lblDepartment
        '
        Me.lblDepartment.Location = New System.Drawing.Point(32, 184)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(64, 23)
        Me.lblDepartment.TabIndex = 9
        Me.lblDepartment.Text = "Department"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(40, 152)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(64, 23)
        Me.lblCompany.TabIndex = 8
        Me.lblCompany.Text = "Company"
        '
        'lblFirstname
        '
        Me.lblFirstname.Location = New System.Drawing.Point(40, 120)
        Me.lblFirstname.Name = "lblFirstname"
        Me.lblFirstname.Size = New System.Drawing.Size(64, 23)
        Me.lblFirstname.TabIndex = 7
        Me.lblFirstname.Text = "Firstname"
        '
        'lblSurname
        '
        Me.lblSurname.Location = New System.Drawing.Point(40, 88)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(56, 23)
        Me.lblSurname.TabIndex = 6
        Me.lblSurname.Text = "Surname"
        '
        'chkDisable
        '
        Me.chkDisable.BackColor = System.Drawing.Color.Transparent
        Me.chkDisable.Location = New System.Drawing.Point(296, 408)
        Me.chkDisable.Name = "chkDisable"
        Me.chkDisable.Size = New System.Drawing.Size(64, 16)
        Me.chkDisable.TabIndex = 5
        Me.chkDisable.Text = "Disable"
        Me.chkDisable.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(96, 56)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(192, 20)
        Me.txtPassword.TabIndex = 3
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(96, 24)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(192, 20)
        Me.txtUserID.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(40, 56)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(64, 23)
        Me.lblPassword.TabIndex = 1
        Me.lblPassword.Text = "Password"
        '
        'lblUserid
        '
        Me.lblUserid.Location = New System.Drawing.Point(56, 24)
        Me.lblUserid.Name = "lblUserid"
        Me.lblUserid.Size = New System.Drawing.Size(48, 23)
        Me.lblUserid.TabIndex = 0
        Me.lblUserid.Text = "UserID"
        '
        'btSave
        '
        Me.btSave.Image = CType(resources.GetObject("btSave.Image"), System.Drawing.Image)
        Me.btSave.Location = New System.Drawing.Point(200, 456)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 2
        '
        'btCancel
        '
        Me.btCancel.Image = CType(resources.GetObject("btCancel.Image"), System.Drawing.Image)
        Me.btCancel.Location = New System.Drawing.Point(296, 456)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 3
        '
        'frmUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(386, 485)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.gbUserDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUser"
        Me.Text = "User Administration"
        Me.gbUserDetails.ResumeLayout(False)
        Me.gbUserDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbUserDetails As Indigo.CollapsibleGroupBox
    Friend WithEvents btSave As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents lblUserid As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents lblFirstname As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents Title As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblMobileNo As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblWindowSkin As System.Windows.Forms.Label
    Friend WithEvents lblPrivatekey As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstname As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtMobileNo As System.Windows.Forms.TextBox
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWindowskin As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrivatekey As System.Windows.Forms.TextBox
    Friend WithEvents btUserList As jaltavan.SkinControls.SkinButton
    Friend WithEvents chkDisable As jaltavan.SkinControls.SkinCheckBox
End Class
