<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GBCreateProject As System.Windows.Forms.GroupBox
    Friend WithEvents lblProjectID As System.Windows.Forms.Label
    Friend WithEvents DPCompletionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DPStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtProjectID As System.Windows.Forms.TextBox
    Friend WithEvents btConfirm As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents lblExpectedCompletionDate As System.Windows.Forms.Label
    Friend WithEvents lblExpectedStartDate As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateProject))
        Me.GBCreateProject = New System.Windows.Forms.GroupBox
        Me.DPCompletionDate = New System.Windows.Forms.DateTimePicker
        Me.DPStartDate = New System.Windows.Forms.DateTimePicker
        Me.txtProjectID = New System.Windows.Forms.TextBox
        Me.lblExpectedCompletionDate = New System.Windows.Forms.Label
        Me.lblExpectedStartDate = New System.Windows.Forms.Label
        Me.lblProjectID = New System.Windows.Forms.Label
        Me.btConfirm = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.GBCreateProject.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBCreateProject
        '
        Me.GBCreateProject.BackColor = System.Drawing.Color.Transparent
        Me.GBCreateProject.Controls.Add(Me.DPCompletionDate)
        Me.GBCreateProject.Controls.Add(Me.DPStartDate)
        Me.GBCreateProject.Controls.Add(Me.txtProjectID)
        Me.GBCreateProject.Controls.Add(Me.lblExpectedCompletionDate)
        Me.GBCreateProject.Controls.Add(Me.lblExpectedStartDate)
        Me.GBCreateProject.Controls.Add(Me.lblProjectID)
        Me.GBCreateProject.Location = New System.Drawing.Point(0, 0)
        Me.GBCreateProject.Name = "GBCreateProject"
        Me.GBCreateProject.Size = New System.Drawing.Size(367, 122)
        Me.GBCreateProject.TabIndex = 1
        Me.GBCreateProject.TabStop = False
        '
        'DPCompletionDate
        '
        Me.DPCompletionDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DPCompletionDate.Location = New System.Drawing.Point(159, 84)
        Me.DPCompletionDate.Name = "DPCompletionDate"
        Me.DPCompletionDate.Size = New System.Drawing.Size(192, 20)
        Me.DPCompletionDate.TabIndex = 11
        '
        'DPStartDate
        '
        Me.DPStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DPStartDate.Location = New System.Drawing.Point(159, 52)
        Me.DPStartDate.Name = "DPStartDate"
        Me.DPStartDate.Size = New System.Drawing.Size(192, 20)
        Me.DPStartDate.TabIndex = 10
        '
        'txtProjectID
        '
        Me.txtProjectID.Location = New System.Drawing.Point(160, 16)
        Me.txtProjectID.Name = "txtProjectID"
        Me.txtProjectID.Size = New System.Drawing.Size(192, 20)
        Me.txtProjectID.TabIndex = 6
        '
        'lblExpectedCompletionDate
        '
        Me.lblExpectedCompletionDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectedCompletionDate.Location = New System.Drawing.Point(15, 84)
        Me.lblExpectedCompletionDate.Name = "lblExpectedCompletionDate"
        Me.lblExpectedCompletionDate.Size = New System.Drawing.Size(144, 16)
        Me.lblExpectedCompletionDate.TabIndex = 5
        Me.lblExpectedCompletionDate.Text = "Expected Completion Date"
        '
        'lblExpectedStartDate
        '
        Me.lblExpectedStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpectedStartDate.Location = New System.Drawing.Point(47, 52)
        Me.lblExpectedStartDate.Name = "lblExpectedStartDate"
        Me.lblExpectedStartDate.Size = New System.Drawing.Size(112, 16)
        Me.lblExpectedStartDate.TabIndex = 4
        Me.lblExpectedStartDate.Text = "Expected Start Date"
        '
        'lblProjectID
        '
        Me.lblProjectID.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectID.Location = New System.Drawing.Point(96, 16)
        Me.lblProjectID.Name = "lblProjectID"
        Me.lblProjectID.Size = New System.Drawing.Size(72, 24)
        Me.lblProjectID.TabIndex = 0
        Me.lblProjectID.Text = "Project ID"
        '
        'btConfirm
        '
        Me.btConfirm.Location = New System.Drawing.Point(143, 142)
        Me.btConfirm.Name = "btConfirm"
        Me.btConfirm.Size = New System.Drawing.Size(88, 32)
        Me.btConfirm.TabIndex = 4
        Me.btConfirm.Text = "Confirm"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(263, 142)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(88, 32)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Cancel"
        '
        'frmCreateProject
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(370, 186)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btConfirm)
        Me.Controls.Add(Me.GBCreateProject)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Project"
        Me.GBCreateProject.ResumeLayout(False)
        Me.GBCreateProject.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
