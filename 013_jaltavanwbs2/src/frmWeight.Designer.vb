<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeight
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeight))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblOptimistic = New System.Windows.Forms.Label
        Me.lblExpected = New System.Windows.Forms.Label
        Me.lblPessimistic = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.btSave = New jaltavan.SkinControls.SkinButton
        Me.numPessmistic = New System.Windows.Forms.NumericUpDown
        Me.numExpected = New System.Windows.Forms.NumericUpDown
        Me.numOptimistic = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.numPessmistic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numExpected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOptimistic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numOptimistic)
        Me.GroupBox1.Controls.Add(Me.numExpected)
        Me.GroupBox1.Controls.Add(Me.numPessmistic)
        Me.GroupBox1.Controls.Add(Me.lblOptimistic)
        Me.GroupBox1.Controls.Add(Me.lblExpected)
        Me.GroupBox1.Controls.Add(Me.lblPessimistic)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 165)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enter Weights for Calculation"
        '
        'lblOptimistic
        '
        Me.lblOptimistic.AutoSize = True
        Me.lblOptimistic.Location = New System.Drawing.Point(22, 119)
        Me.lblOptimistic.Name = "lblOptimistic"
        Me.lblOptimistic.Size = New System.Drawing.Size(52, 13)
        Me.lblOptimistic.TabIndex = 4
        Me.lblOptimistic.Text = "Optimistic"
        '
        'lblExpected
        '
        Me.lblExpected.AutoSize = True
        Me.lblExpected.Location = New System.Drawing.Point(22, 71)
        Me.lblExpected.Name = "lblExpected"
        Me.lblExpected.Size = New System.Drawing.Size(52, 13)
        Me.lblExpected.TabIndex = 2
        Me.lblExpected.Text = "Expected"
        '
        'lblPessimistic
        '
        Me.lblPessimistic.AutoSize = True
        Me.lblPessimistic.Location = New System.Drawing.Point(22, 26)
        Me.lblPessimistic.Name = "lblPessimistic"
        Me.lblPessimistic.Size = New System.Drawing.Size(58, 13)
        Me.lblPessimistic.TabIndex = 0
        Me.lblPessimistic.Text = "Pessimistic"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btCancel)
        Me.Panel1.Controls.Add(Me.btSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 165)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(205, 33)
        Me.Panel1.TabIndex = 1
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(127, 3)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 58
        Me.btCancel.Text = "Cancel"
        '
        'btSave
        '
        Me.btSave.Location = New System.Drawing.Point(6, 3)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 57
        Me.btSave.Text = "Save"
        '
        'numPessmistic
        '
        Me.numPessmistic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numPessmistic.DecimalPlaces = 2
        Me.numPessmistic.Location = New System.Drawing.Point(112, 26)
        Me.numPessmistic.Name = "numPessmistic"
        Me.numPessmistic.Size = New System.Drawing.Size(66, 20)
        Me.numPessmistic.TabIndex = 6
        '
        'numExpected
        '
        Me.numExpected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numExpected.DecimalPlaces = 2
        Me.numExpected.Location = New System.Drawing.Point(112, 71)
        Me.numExpected.Name = "numExpected"
        Me.numExpected.Size = New System.Drawing.Size(66, 20)
        Me.numExpected.TabIndex = 7
        '
        'numOptimistic
        '
        Me.numOptimistic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numOptimistic.DecimalPlaces = 2
        Me.numOptimistic.Location = New System.Drawing.Point(112, 117)
        Me.numOptimistic.Name = "numOptimistic"
        Me.numOptimistic.Size = New System.Drawing.Size(66, 20)
        Me.numOptimistic.TabIndex = 8
        '
        'frmWeight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(205, 198)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWeight"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set PERT Weights"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.numPessmistic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numExpected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOptimistic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOptimistic As System.Windows.Forms.Label
    Friend WithEvents lblExpected As System.Windows.Forms.Label
    Friend WithEvents lblPessimistic As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents btSave As jaltavan.SkinControls.SkinButton
    Friend WithEvents numExpected As System.Windows.Forms.NumericUpDown
    Friend WithEvents numPessmistic As System.Windows.Forms.NumericUpDown
    Friend WithEvents numOptimistic As System.Windows.Forms.NumericUpDown
End Class
