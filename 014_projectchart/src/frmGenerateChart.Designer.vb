<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateChart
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenerateChart))
        Me.rbWeightedAverage = New jaltavan.SkinControls.SkinRadioButton()
        Me.rbExpected = New jaltavan.SkinControls.SkinRadioButton()
        Me.rbOptimistic = New jaltavan.SkinControls.SkinRadioButton()
        Me.rbPessimistic = New jaltavan.SkinControls.SkinRadioButton()
        Me.gpPERT = New System.Windows.Forms.GroupBox()
        Me.btGenerate = New jaltavan.SkinControls.SkinButton()
        Me.btCancel = New jaltavan.SkinControls.SkinButton()
        Me.chkPERT = New jaltavan.SkinControls.SkinCheckBox()
        Me.chkNOTPERT = New jaltavan.SkinControls.SkinCheckBox()
        Me.gpPERT.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbWeightedAverage
        '
        Me.rbWeightedAverage.AutoSize = True
        Me.rbWeightedAverage.BackColor = System.Drawing.Color.Transparent
        Me.rbWeightedAverage.Location = New System.Drawing.Point(9, 19)
        Me.rbWeightedAverage.Name = "rbWeightedAverage"
        Me.rbWeightedAverage.Size = New System.Drawing.Size(114, 17)
        Me.rbWeightedAverage.TabIndex = 0
        Me.rbWeightedAverage.TabStop = True
        Me.rbWeightedAverage.Text = "Weighted Average"
        Me.rbWeightedAverage.UseVisualStyleBackColor = True
        '
        'rbExpected
        '
        Me.rbExpected.AutoSize = True
        Me.rbExpected.BackColor = System.Drawing.Color.Transparent
        Me.rbExpected.Location = New System.Drawing.Point(129, 19)
        Me.rbExpected.Name = "rbExpected"
        Me.rbExpected.Size = New System.Drawing.Size(100, 17)
        Me.rbExpected.TabIndex = 1
        Me.rbExpected.TabStop = True
        Me.rbExpected.Text = "Expected Value"
        Me.rbExpected.UseVisualStyleBackColor = True
        '
        'rbOptimistic
        '
        Me.rbOptimistic.AutoSize = True
        Me.rbOptimistic.BackColor = System.Drawing.Color.Transparent
        Me.rbOptimistic.Location = New System.Drawing.Point(235, 19)
        Me.rbOptimistic.Name = "rbOptimistic"
        Me.rbOptimistic.Size = New System.Drawing.Size(70, 17)
        Me.rbOptimistic.TabIndex = 2
        Me.rbOptimistic.TabStop = True
        Me.rbOptimistic.Text = "Optimistic"
        Me.rbOptimistic.UseVisualStyleBackColor = True
        '
        'rbPessimistic
        '
        Me.rbPessimistic.AutoSize = True
        Me.rbPessimistic.BackColor = System.Drawing.Color.Transparent
        Me.rbPessimistic.Location = New System.Drawing.Point(317, 19)
        Me.rbPessimistic.Name = "rbPessimistic"
        Me.rbPessimistic.Size = New System.Drawing.Size(76, 17)
        Me.rbPessimistic.TabIndex = 3
        Me.rbPessimistic.TabStop = True
        Me.rbPessimistic.Text = "Pessimistic"
        Me.rbPessimistic.UseVisualStyleBackColor = True
        '
        'gpPERT
        '
        Me.gpPERT.Controls.Add(Me.rbWeightedAverage)
        Me.gpPERT.Controls.Add(Me.rbPessimistic)
        Me.gpPERT.Controls.Add(Me.rbExpected)
        Me.gpPERT.Controls.Add(Me.rbOptimistic)
        Me.gpPERT.Location = New System.Drawing.Point(6, 38)
        Me.gpPERT.Name = "gpPERT"
        Me.gpPERT.Size = New System.Drawing.Size(402, 47)
        Me.gpPERT.TabIndex = 4
        Me.gpPERT.TabStop = False
        Me.gpPERT.Text = "Choose one of the followings"
        '
        'btGenerate
        '
        Me.btGenerate.Location = New System.Drawing.Point(103, 96)
        Me.btGenerate.Name = "btGenerate"
        Me.btGenerate.Size = New System.Drawing.Size(75, 23)
        Me.btGenerate.TabIndex = 5
        Me.btGenerate.Text = "Generate"
        Me.btGenerate.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(217, 96)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'chkPERT
        '
        Me.chkPERT.AutoSize = True
        Me.chkPERT.BackColor = System.Drawing.Color.Transparent
        Me.chkPERT.Location = New System.Drawing.Point(6, 12)
        Me.chkPERT.Name = "chkPERT"
        Me.chkPERT.Size = New System.Drawing.Size(118, 17)
        Me.chkPERT.TabIndex = 7
        Me.chkPERT.Tag = "9999"
        Me.chkPERT.Text = "Use PERT Analysis"
        Me.chkPERT.UseVisualStyleBackColor = True
        '
        'chkNOTPERT
        '
        Me.chkNOTPERT.AutoSize = True
        Me.chkNOTPERT.BackColor = System.Drawing.Color.Transparent
        Me.chkNOTPERT.Location = New System.Drawing.Point(135, 12)
        Me.chkNOTPERT.Name = "chkNOTPERT"
        Me.chkNOTPERT.Size = New System.Drawing.Size(136, 17)
        Me.chkNOTPERT.TabIndex = 8
        Me.chkNOTPERT.Tag = "9999"
        Me.chkNOTPERT.Text = "Not use PERT Analysis"
        Me.chkNOTPERT.UseVisualStyleBackColor = True
        '
        'frmGenerateChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 122)
        Me.Controls.Add(Me.chkNOTPERT)
        Me.Controls.Add(Me.chkPERT)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btGenerate)
        Me.Controls.Add(Me.gpPERT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenerateChart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generate Gantt Chart from WBS"
        Me.gpPERT.ResumeLayout(False)
        Me.gpPERT.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbWeightedAverage As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbExpected As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbOptimistic As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbPessimistic As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents gpPERT As System.Windows.Forms.GroupBox
    Friend WithEvents btGenerate As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents chkPERT As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents chkNOTPERT As jaltavan.SkinControls.SkinCheckBox
End Class
