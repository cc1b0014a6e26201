<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubProject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSubProject))
        Me.ListSelected = New System.Windows.Forms.ListBox
        Me.lblSelected = New System.Windows.Forms.Label
        Me.ListProjects = New System.Windows.Forms.ListBox
        Me.btAdd = New jaltavan.SkinControls.SkinButton
        Me.btRemove = New jaltavan.SkinControls.SkinButton
        Me.btClose = New jaltavan.SkinControls.SkinButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.rbSummary = New jaltavan.SkinControls.SkinRadioButton
        Me.rbDetails = New jaltavan.SkinControls.SkinRadioButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.ckLinkProject = New jaltavan.SkinControls.SkinCheckBox
        Me.SuspendLayout()
        '
        'ListSelected
        '
        Me.ListSelected.FormattingEnabled = True
        Me.ListSelected.Location = New System.Drawing.Point(12, 34)
        Me.ListSelected.Name = "ListSelected"
        Me.ListSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListSelected.Size = New System.Drawing.Size(206, 316)
        Me.ListSelected.TabIndex = 0
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(9, 9)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(103, 13)
        Me.lblSelected.TabIndex = 2
        Me.lblSelected.Text = "Selected Subproject"
        '
        'ListProjects
        '
        Me.ListProjects.FormattingEnabled = True
        Me.ListProjects.Location = New System.Drawing.Point(279, 34)
        Me.ListProjects.Name = "ListProjects"
        Me.ListProjects.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListProjects.Size = New System.Drawing.Size(206, 316)
        Me.ListProjects.TabIndex = 3
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(229, 151)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(44, 23)
        Me.btAdd.TabIndex = 4
        Me.btAdd.Text = "<<"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'btRemove
        '
        Me.btRemove.Location = New System.Drawing.Point(229, 207)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(44, 23)
        Me.btRemove.TabIndex = 5
        Me.btRemove.Text = ">>"
        Me.btRemove.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Location = New System.Drawing.Point(325, 382)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 23)
        Me.btClose.TabIndex = 6
        Me.btClose.Text = "Confirm"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(276, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "All Projects"
        '
        'rbSummary
        '
        Me.rbSummary.AutoSize = True
        Me.rbSummary.BackColor = System.Drawing.Color.Transparent
        Me.rbSummary.Location = New System.Drawing.Point(12, 356)
        Me.rbSummary.Name = "rbSummary"
        Me.rbSummary.Size = New System.Drawing.Size(138, 17)
        Me.rbSummary.TabIndex = 8
        Me.rbSummary.TabStop = True
        Me.rbSummary.Text = "Add Project Summary    "
        Me.rbSummary.UseVisualStyleBackColor = True
        '
        'rbDetails
        '
        Me.rbDetails.AutoSize = True
        Me.rbDetails.BackColor = System.Drawing.Color.Transparent
        Me.rbDetails.Location = New System.Drawing.Point(195, 356)
        Me.rbDetails.Name = "rbDetails"
        Me.rbDetails.Size = New System.Drawing.Size(115, 17)
        Me.rbDetails.TabIndex = 9
        Me.rbDetails.TabStop = True
        Me.rbDetails.Text = "Add Project Details"
        Me.rbDetails.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(410, 382)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 10
        Me.btCancel.Text = "Close"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'ckLinkProject
        '
        Me.ckLinkProject.AutoSize = True
        Me.ckLinkProject.BackColor = System.Drawing.Color.Transparent
        Me.ckLinkProject.Location = New System.Drawing.Point(12, 388)
        Me.ckLinkProject.Name = "ckLinkProject"
        Me.ckLinkProject.Size = New System.Drawing.Size(94, 17)
        Me.ckLinkProject.TabIndex = 11
        Me.ckLinkProject.Tag = "9999"
        Me.ckLinkProject.Text = "Link to Project"
        Me.ckLinkProject.UseVisualStyleBackColor = True
        '
        'frmSubProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 412)
        Me.Controls.Add(Me.ckLinkProject)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.rbDetails)
        Me.Controls.Add(Me.rbSummary)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.btRemove)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.ListProjects)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.ListSelected)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Subproject"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListSelected As System.Windows.Forms.ListBox
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents ListProjects As System.Windows.Forms.ListBox
    Friend WithEvents btAdd As jaltavan.SkinControls.SkinButton
    Friend WithEvents btRemove As jaltavan.SkinControls.SkinButton
    Friend WithEvents btClose As jaltavan.SkinControls.SkinButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbSummary As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbDetails As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents ckLinkProject As jaltavan.SkinControls.SkinCheckBox
End Class
