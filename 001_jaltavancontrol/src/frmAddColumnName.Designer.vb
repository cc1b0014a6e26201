<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddColumnName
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddColumnName))
        Me.lblColumnName = New System.Windows.Forms.Label
        Me.txtColumnName = New System.Windows.Forms.TextBox
        Me.btSave = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.rbText = New jaltavan.SkinControls.SkinRadioButton
        Me.rbDate = New jaltavan.SkinControls.SkinRadioButton
        Me.rbNum = New jaltavan.SkinControls.SkinRadioButton
        Me.lblDecimal = New System.Windows.Forms.Label
        Me.numDec = New System.Windows.Forms.NumericUpDown
        CType(Me.numDec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblColumnName
        '
        Me.lblColumnName.Location = New System.Drawing.Point(12, 9)
        Me.lblColumnName.Name = "lblColumnName"
        Me.lblColumnName.Size = New System.Drawing.Size(90, 23)
        Me.lblColumnName.TabIndex = 3
        Me.lblColumnName.Text = "Column Name:"
        '
        'txtColumnName
        '
        Me.txtColumnName.Location = New System.Drawing.Point(108, 9)
        Me.txtColumnName.Name = "txtColumnName"
        Me.txtColumnName.Size = New System.Drawing.Size(192, 20)
        Me.txtColumnName.TabIndex = 2
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(65, 83)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(88, 32)
        Me.btSave.TabIndex = 4
        Me.btSave.Text = "Save"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(181, 83)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(88, 32)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Type:"
        '
        'rbText
        '
        Me.rbText.AutoSize = True
        Me.rbText.BackColor = System.Drawing.Color.Transparent
        Me.rbText.Location = New System.Drawing.Point(45, 46)
        Me.rbText.Name = "rbText"
        Me.rbText.Size = New System.Drawing.Size(46, 17)
        Me.rbText.TabIndex = 7
        Me.rbText.TabStop = True
        Me.rbText.Text = "Text"
        Me.rbText.UseVisualStyleBackColor = True
        '
        'rbDate
        '
        Me.rbDate.AutoSize = True
        Me.rbDate.BackColor = System.Drawing.Color.Transparent
        Me.rbDate.Location = New System.Drawing.Point(108, 46)
        Me.rbDate.Name = "rbDate"
        Me.rbDate.Size = New System.Drawing.Size(48, 17)
        Me.rbDate.TabIndex = 8
        Me.rbDate.TabStop = True
        Me.rbDate.Text = "Date"
        Me.rbDate.UseVisualStyleBackColor = True
        '
        'rbNum
        '
        Me.rbNum.AutoSize = True
        Me.rbNum.BackColor = System.Drawing.Color.Transparent
        Me.rbNum.Location = New System.Drawing.Point(167, 46)
        Me.rbNum.Name = "rbNum"
        Me.rbNum.Size = New System.Drawing.Size(64, 17)
        Me.rbNum.TabIndex = 9
        Me.rbNum.TabStop = True
        Me.rbNum.Text = "Numeric"
        Me.rbNum.UseVisualStyleBackColor = True
        '
        'lblDecimal
        '
        Me.lblDecimal.AutoSize = True
        Me.lblDecimal.Location = New System.Drawing.Point(237, 46)
        Me.lblDecimal.Name = "lblDecimal"
        Me.lblDecimal.Size = New System.Drawing.Size(48, 13)
        Me.lblDecimal.TabIndex = 10
        Me.lblDecimal.Text = "Decimal:"
        '
        'numDec
        '
        Me.numDec.Location = New System.Drawing.Point(292, 46)
        Me.numDec.Name = "numDec"
        Me.numDec.Size = New System.Drawing.Size(37, 20)
        Me.numDec.TabIndex = 11
        '
        'frmAddColumnName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(341, 118)
        Me.Controls.Add(Me.numDec)
        Me.Controls.Add(Me.lblDecimal)
        Me.Controls.Add(Me.rbNum)
        Me.Controls.Add(Me.rbDate)
        Me.Controls.Add(Me.rbText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.lblColumnName)
        Me.Controls.Add(Me.txtColumnName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddColumnName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Column Name"
        CType(Me.numDec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblColumnName As System.Windows.Forms.Label
    Friend WithEvents txtColumnName As System.Windows.Forms.TextBox
    Friend WithEvents btSave As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbText As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbDate As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbNum As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents lblDecimal As System.Windows.Forms.Label
    Friend WithEvents numDec As System.Windows.Forms.NumericUpDown
End Class
