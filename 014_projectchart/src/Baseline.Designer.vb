<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Baseline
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Baseline))
        Me.rbEntire = New jaltavan.SkinControls.SkinRadioButton
        Me.rbSummary = New jaltavan.SkinControls.SkinRadioButton
        Me.cbBaseline = New System.Windows.Forms.ComboBox
        Me.btSave = New jaltavan.SkinControls.SkinButton
        Me.btClear = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.lblBaseline = New System.Windows.Forms.Label
        Me.txtBaseline = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'rbEntire
        '
        Me.rbEntire.AutoSize = True
        Me.rbEntire.BackColor = System.Drawing.Color.Transparent
        Me.rbEntire.Location = New System.Drawing.Point(13, 13)
        Me.rbEntire.Name = "rbEntire"
        Me.rbEntire.Size = New System.Drawing.Size(88, 17)
        Me.rbEntire.TabIndex = 0
        Me.rbEntire.TabStop = True
        Me.rbEntire.Text = "Entire Project"
        Me.rbEntire.UseVisualStyleBackColor = True
        '
        'rbSummary
        '
        Me.rbSummary.AutoSize = True
        Me.rbSummary.BackColor = System.Drawing.Color.Transparent
        Me.rbSummary.Location = New System.Drawing.Point(165, 13)
        Me.rbSummary.Name = "rbSummary"
        Me.rbSummary.Size = New System.Drawing.Size(143, 17)
        Me.rbSummary.TabIndex = 1
        Me.rbSummary.TabStop = True
        Me.rbSummary.Text = "Project Summary Only     "
        Me.rbSummary.UseVisualStyleBackColor = True
        '
        'cbBaseline
        '
        Me.cbBaseline.FormattingEnabled = True
        Me.cbBaseline.Location = New System.Drawing.Point(13, 79)
        Me.cbBaseline.Name = "cbBaseline"
        Me.cbBaseline.Size = New System.Drawing.Size(309, 21)
        Me.cbBaseline.TabIndex = 2
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(13, 117)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 3
        Me.btSave.Text = "Save"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'btClear
        '
        Me.btClear.Location = New System.Drawing.Point(130, 117)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(75, 23)
        Me.btClear.TabIndex = 4
        Me.btClear.Text = "Clear"
        Me.btClear.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(247, 117)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'lblBaseline
        '
        Me.lblBaseline.AutoSize = True
        Me.lblBaseline.Location = New System.Drawing.Point(13, 48)
        Me.lblBaseline.Name = "lblBaseline"
        Me.lblBaseline.Size = New System.Drawing.Size(78, 13)
        Me.lblBaseline.TabIndex = 6
        Me.lblBaseline.Text = "Baseline Name"
        '
        'txtBaseline
        '
        Me.txtBaseline.Location = New System.Drawing.Point(110, 48)
        Me.txtBaseline.Name = "txtBaseline"
        Me.txtBaseline.Size = New System.Drawing.Size(212, 20)
        Me.txtBaseline.TabIndex = 7
        '
        'Baseline
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 152)
        Me.Controls.Add(Me.txtBaseline)
        Me.Controls.Add(Me.lblBaseline)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btClear)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.cbBaseline)
        Me.Controls.Add(Me.rbSummary)
        Me.Controls.Add(Me.rbEntire)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Baseline"
        Me.Text = "Update Project Baseline"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbEntire As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbSummary As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents cbBaseline As System.Windows.Forms.ComboBox
    Friend WithEvents btSave As jaltavan.SkinControls.SkinButton
    Friend WithEvents btClear As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents lblBaseline As System.Windows.Forms.Label
    Friend WithEvents txtBaseline As System.Windows.Forms.TextBox
End Class
