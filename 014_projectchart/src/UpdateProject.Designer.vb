<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateProject))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.btSend = New jaltavan.SkinControls.SkinButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblOr = New System.Windows.Forms.Label
        Me.rbUpdateProject = New jaltavan.SkinControls.SkinRadioButton
        Me.dpReschedule = New System.Windows.Forms.DateTimePicker
        Me.rbUpdateProject2 = New jaltavan.SkinControls.SkinRadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblPercentageComplete = New System.Windows.Forms.Label
        Me.nuComplete = New System.Windows.Forms.NumericUpDown
        Me.rbProject2 = New jaltavan.SkinControls.SkinRadioButton
        Me.rbProject = New jaltavan.SkinControls.SkinRadioButton
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.nuComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btCancel)
        Me.Panel1.Controls.Add(Me.btSend)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 118)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(502, 52)
        Me.Panel1.TabIndex = 1
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(286, 9)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btSend
        '
        Me.btSend.Location = New System.Drawing.Point(125, 9)
        Me.btSend.Name = "btSend"
        Me.btSend.Size = New System.Drawing.Size(75, 23)
        Me.btSend.TabIndex = 2
        Me.btSend.Text = "OK"
        Me.btSend.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblOr)
        Me.Panel2.Controls.Add(Me.rbUpdateProject)
        Me.Panel2.Controls.Add(Me.dpReschedule)
        Me.Panel2.Controls.Add(Me.rbUpdateProject2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(502, 88)
        Me.Panel2.TabIndex = 2
        '
        'lblOr
        '
        Me.lblOr.AutoSize = True
        Me.lblOr.Location = New System.Drawing.Point(87, 35)
        Me.lblOr.Name = "lblOr"
        Me.lblOr.Size = New System.Drawing.Size(23, 13)
        Me.lblOr.TabIndex = 6
        Me.lblOr.Text = "OR"
        '
        'rbUpdateProject
        '
        Me.rbUpdateProject.AutoSize = True
        Me.rbUpdateProject.BackColor = System.Drawing.Color.Transparent
        Me.rbUpdateProject.Checked = True
        Me.rbUpdateProject.Location = New System.Drawing.Point(3, 11)
        Me.rbUpdateProject.Name = "rbUpdateProject"
        Me.rbUpdateProject.Size = New System.Drawing.Size(267, 17)
        Me.rbUpdateProject.TabIndex = 0
        Me.rbUpdateProject.TabStop = True
        Me.rbUpdateProject.Text = "Reschedule uncomplete work to start after:             "
        Me.rbUpdateProject.UseVisualStyleBackColor = True
        '
        'dpReschedule
        '
        Me.dpReschedule.Location = New System.Drawing.Point(295, 11)
        Me.dpReschedule.Name = "dpReschedule"
        Me.dpReschedule.Size = New System.Drawing.Size(200, 20)
        Me.dpReschedule.TabIndex = 1
        '
        'rbUpdateProject2
        '
        Me.rbUpdateProject2.AutoSize = True
        Me.rbUpdateProject2.BackColor = System.Drawing.Color.Transparent
        Me.rbUpdateProject2.Location = New System.Drawing.Point(3, 53)
        Me.rbUpdateProject2.Name = "rbUpdateProject2"
        Me.rbUpdateProject2.Size = New System.Drawing.Size(266, 17)
        Me.rbUpdateProject2.TabIndex = 0
        Me.rbUpdateProject2.Text = "Update Work as complete through:                         "
        Me.rbUpdateProject2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblPercentageComplete)
        Me.Panel3.Controls.Add(Me.nuComplete)
        Me.Panel3.Controls.Add(Me.rbProject2)
        Me.Panel3.Controls.Add(Me.rbProject)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 88)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(502, 30)
        Me.Panel3.TabIndex = 3
        '
        'lblPercentageComplete
        '
        Me.lblPercentageComplete.AutoSize = True
        Me.lblPercentageComplete.Location = New System.Drawing.Point(292, 6)
        Me.lblPercentageComplete.Name = "lblPercentageComplete"
        Me.lblPercentageComplete.Size = New System.Drawing.Size(112, 13)
        Me.lblPercentageComplete.TabIndex = 4
        Me.lblPercentageComplete.Text = "Percentage Complete:"
        '
        'nuComplete
        '
        Me.nuComplete.DecimalPlaces = 2
        Me.nuComplete.Location = New System.Drawing.Point(409, 4)
        Me.nuComplete.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nuComplete.Name = "nuComplete"
        Me.nuComplete.Size = New System.Drawing.Size(54, 20)
        Me.nuComplete.TabIndex = 3
        '
        'rbProject2
        '
        Me.rbProject2.AutoSize = True
        Me.rbProject2.BackColor = System.Drawing.Color.Transparent
        Me.rbProject2.Location = New System.Drawing.Point(163, 6)
        Me.rbProject2.Name = "rbProject2"
        Me.rbProject2.Size = New System.Drawing.Size(106, 17)
        Me.rbProject2.TabIndex = 2
        Me.rbProject2.Text = "For selected task" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rbProject2.UseVisualStyleBackColor = True
        '
        'rbProject
        '
        Me.rbProject.AutoSize = True
        Me.rbProject.BackColor = System.Drawing.Color.Transparent
        Me.rbProject.Checked = True
        Me.rbProject.Location = New System.Drawing.Point(42, 6)
        Me.rbProject.Name = "rbProject"
        Me.rbProject.Size = New System.Drawing.Size(104, 17)
        Me.rbProject.TabIndex = 1
        Me.rbProject.TabStop = True
        Me.rbProject.Text = "For entire project"
        Me.rbProject.UseVisualStyleBackColor = True
        '
        'UpdateProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 170)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateProject"
        Me.Text = "Update Project"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.nuComplete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dpReschedule As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbUpdateProject As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbProject2 As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbProject As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbUpdateProject2 As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents lblPercentageComplete As System.Windows.Forms.Label
    Friend WithEvents nuComplete As System.Windows.Forms.NumericUpDown
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents btSend As jaltavan.SkinControls.SkinButton
    Friend WithEvents lblOr As System.Windows.Forms.Label
End Class
