<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskView))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tcTask = New System.Windows.Forms.TabControl
        Me.tpTask = New System.Windows.Forms.TabPage
        Me.lbResource = New System.Windows.Forms.ListBox
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.nuCompleted = New System.Windows.Forms.NumericUpDown
        Me.nuPriority = New System.Windows.Forms.NumericUpDown
        Me.txtWBSCode = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkMilestone = New jaltavan.SkinControls.SkinCheckBox
        Me.dtFinishConstraint = New System.Windows.Forms.DateTimePicker
        Me.dtStartConstraint = New System.Windows.Forms.DateTimePicker
        Me.chkFinishConstraint = New jaltavan.SkinControls.SkinCheckBox
        Me.chkStartConstraint = New jaltavan.SkinControls.SkinCheckBox
        Me.lblPriority = New System.Windows.Forms.Label
        Me.lblWBS = New System.Windows.Forms.Label
        Me.txtRemainingWork = New System.Windows.Forms.TextBox
        Me.txtCompletedWork = New System.Windows.Forms.TextBox
        Me.txtCost = New System.Windows.Forms.TextBox
        Me.txtDuration = New System.Windows.Forms.TextBox
        Me.dtFinish = New System.Windows.Forms.DateTimePicker
        Me.dtStart = New System.Windows.Forms.DateTimePicker
        Me.txtWork = New System.Windows.Forms.TextBox
        Me.txtTaskName = New System.Windows.Forms.TextBox
        Me.lblRemainingWork = New System.Windows.Forms.Label
        Me.lblCompletedWork = New System.Windows.Forms.Label
        Me.lblCost = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblFinish = New System.Windows.Forms.Label
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblWork = New System.Windows.Forms.Label
        Me.lblResources = New System.Windows.Forms.Label
        Me.lblTaskName = New System.Windows.Forms.Label
        Me.tpNotes = New System.Windows.Forms.TabPage
        Me.rtNotes = New System.Windows.Forms.RichTextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.btOK = New jaltavan.SkinControls.SkinButton
        Me.rbFixed = New jaltavan.SkinControls.SkinRadioButton
        Me.rbWork = New jaltavan.SkinControls.SkinRadioButton
        Me.Panel1.SuspendLayout()
        Me.tcTask.SuspendLayout()
        Me.tpTask.SuspendLayout()
        CType(Me.nuCompleted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNotes.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tcTask)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(625, 372)
        Me.Panel1.TabIndex = 0
        '
        'tcTask
        '
        Me.tcTask.Controls.Add(Me.tpTask)
        Me.tcTask.Controls.Add(Me.tpNotes)
        Me.tcTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcTask.Location = New System.Drawing.Point(0, 0)
        Me.tcTask.Name = "tcTask"
        Me.tcTask.SelectedIndex = 0
        Me.tcTask.Size = New System.Drawing.Size(625, 372)
        Me.tcTask.TabIndex = 0
        '
        'tpTask
        '
        Me.tpTask.Controls.Add(Me.rbWork)
        Me.tpTask.Controls.Add(Me.rbFixed)
        Me.tpTask.Controls.Add(Me.lbResource)
        Me.tpTask.Controls.Add(Me.cboStatus)
        Me.tpTask.Controls.Add(Me.nuCompleted)
        Me.tpTask.Controls.Add(Me.nuPriority)
        Me.tpTask.Controls.Add(Me.txtWBSCode)
        Me.tpTask.Controls.Add(Me.lblStatus)
        Me.tpTask.Controls.Add(Me.Label2)
        Me.tpTask.Controls.Add(Me.chkMilestone)
        Me.tpTask.Controls.Add(Me.dtFinishConstraint)
        Me.tpTask.Controls.Add(Me.dtStartConstraint)
        Me.tpTask.Controls.Add(Me.chkFinishConstraint)
        Me.tpTask.Controls.Add(Me.chkStartConstraint)
        Me.tpTask.Controls.Add(Me.lblPriority)
        Me.tpTask.Controls.Add(Me.lblWBS)
        Me.tpTask.Controls.Add(Me.txtRemainingWork)
        Me.tpTask.Controls.Add(Me.txtCompletedWork)
        Me.tpTask.Controls.Add(Me.txtCost)
        Me.tpTask.Controls.Add(Me.txtDuration)
        Me.tpTask.Controls.Add(Me.dtFinish)
        Me.tpTask.Controls.Add(Me.dtStart)
        Me.tpTask.Controls.Add(Me.txtWork)
        Me.tpTask.Controls.Add(Me.txtTaskName)
        Me.tpTask.Controls.Add(Me.lblRemainingWork)
        Me.tpTask.Controls.Add(Me.lblCompletedWork)
        Me.tpTask.Controls.Add(Me.lblCost)
        Me.tpTask.Controls.Add(Me.lblDuration)
        Me.tpTask.Controls.Add(Me.lblFinish)
        Me.tpTask.Controls.Add(Me.lblStart)
        Me.tpTask.Controls.Add(Me.lblWork)
        Me.tpTask.Controls.Add(Me.lblResources)
        Me.tpTask.Controls.Add(Me.lblTaskName)
        Me.tpTask.Location = New System.Drawing.Point(4, 22)
        Me.tpTask.Name = "tpTask"
        Me.tpTask.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTask.Size = New System.Drawing.Size(617, 346)
        Me.tpTask.TabIndex = 0
        Me.tpTask.Text = "General"
        Me.tpTask.UseVisualStyleBackColor = True
        '
        'lbResource
        '
        Me.lbResource.FormattingEnabled = True
        Me.lbResource.Location = New System.Drawing.Point(108, 42)
        Me.lbResource.Name = "lbResource"
        Me.lbResource.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbResource.Size = New System.Drawing.Size(214, 43)
        Me.lbResource.TabIndex = 31
        '
        'cboStatus
        '
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(454, 242)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(155, 21)
        Me.cboStatus.TabIndex = 30
        '
        'nuCompleted
        '
        Me.nuCompleted.Location = New System.Drawing.Point(454, 214)
        Me.nuCompleted.Name = "nuCompleted"
        Me.nuCompleted.Size = New System.Drawing.Size(155, 20)
        Me.nuCompleted.TabIndex = 29
        '
        'nuPriority
        '
        Me.nuPriority.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nuPriority.Location = New System.Drawing.Point(454, 43)
        Me.nuPriority.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nuPriority.Name = "nuPriority"
        Me.nuPriority.Size = New System.Drawing.Size(155, 20)
        Me.nuPriority.TabIndex = 28
        Me.nuPriority.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'txtWBSCode
        '
        Me.txtWBSCode.Location = New System.Drawing.Point(454, 16)
        Me.txtWBSCode.Name = "txtWBSCode"
        Me.txtWBSCode.Size = New System.Drawing.Size(155, 20)
        Me.txtWBSCode.TabIndex = 27
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(367, 242)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.TabIndex = 26
        Me.lblStatus.Text = "Status"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(367, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "% Completed"
        '
        'chkMilestone
        '
        Me.chkMilestone.AutoSize = True
        Me.chkMilestone.BackColor = System.Drawing.Color.Transparent
        Me.chkMilestone.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkMilestone.Location = New System.Drawing.Point(477, 155)
        Me.chkMilestone.Name = "chkMilestone"
        Me.chkMilestone.Size = New System.Drawing.Size(132, 17)
        Me.chkMilestone.TabIndex = 24
        Me.chkMilestone.Tag = "9999"
        Me.chkMilestone.Text = "Mark task as milestone"
        Me.chkMilestone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMilestone.UseVisualStyleBackColor = True
        '
        'dtFinishConstraint
        '
        Me.dtFinishConstraint.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFinishConstraint.Location = New System.Drawing.Point(454, 129)
        Me.dtFinishConstraint.Name = "dtFinishConstraint"
        Me.dtFinishConstraint.Size = New System.Drawing.Size(155, 20)
        Me.dtFinishConstraint.TabIndex = 23
        '
        'dtStartConstraint
        '
        Me.dtStartConstraint.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartConstraint.Location = New System.Drawing.Point(454, 96)
        Me.dtStartConstraint.Name = "dtStartConstraint"
        Me.dtStartConstraint.Size = New System.Drawing.Size(155, 20)
        Me.dtStartConstraint.TabIndex = 22
        '
        'chkFinishConstraint
        '
        Me.chkFinishConstraint.AutoSize = True
        Me.chkFinishConstraint.BackColor = System.Drawing.Color.Transparent
        Me.chkFinishConstraint.Location = New System.Drawing.Point(337, 129)
        Me.chkFinishConstraint.Name = "chkFinishConstraint"
        Me.chkFinishConstraint.Size = New System.Drawing.Size(103, 17)
        Me.chkFinishConstraint.TabIndex = 21
        Me.chkFinishConstraint.Tag = "9999"
        Me.chkFinishConstraint.Text = "Finish Constraint"
        Me.chkFinishConstraint.UseVisualStyleBackColor = True
        '
        'chkStartConstraint
        '
        Me.chkStartConstraint.AutoSize = True
        Me.chkStartConstraint.BackColor = System.Drawing.Color.Transparent
        Me.chkStartConstraint.Location = New System.Drawing.Point(337, 96)
        Me.chkStartConstraint.Name = "chkStartConstraint"
        Me.chkStartConstraint.Size = New System.Drawing.Size(98, 17)
        Me.chkStartConstraint.TabIndex = 20
        Me.chkStartConstraint.Tag = "9999"
        Me.chkStartConstraint.Text = "Start Constraint"
        Me.chkStartConstraint.UseVisualStyleBackColor = True
        '
        'lblPriority
        '
        Me.lblPriority.AutoSize = True
        Me.lblPriority.Location = New System.Drawing.Point(334, 43)
        Me.lblPriority.Name = "lblPriority"
        Me.lblPriority.Size = New System.Drawing.Size(38, 13)
        Me.lblPriority.TabIndex = 19
        Me.lblPriority.Text = "Priority"
        '
        'lblWBS
        '
        Me.lblWBS.AutoSize = True
        Me.lblWBS.Location = New System.Drawing.Point(334, 16)
        Me.lblWBS.Name = "lblWBS"
        Me.lblWBS.Size = New System.Drawing.Size(60, 13)
        Me.lblWBS.TabIndex = 18
        Me.lblWBS.Text = "WBS Code"
        '
        'txtRemainingWork
        '
        Me.txtRemainingWork.Location = New System.Drawing.Point(108, 271)
        Me.txtRemainingWork.Name = "txtRemainingWork"
        Me.txtRemainingWork.Size = New System.Drawing.Size(126, 20)
        Me.txtRemainingWork.TabIndex = 17
        '
        'txtCompletedWork
        '
        Me.txtCompletedWork.Location = New System.Drawing.Point(108, 242)
        Me.txtCompletedWork.Name = "txtCompletedWork"
        Me.txtCompletedWork.Size = New System.Drawing.Size(126, 20)
        Me.txtCompletedWork.TabIndex = 16
        '
        'txtCost
        '
        Me.txtCost.Enabled = False
        Me.txtCost.Location = New System.Drawing.Point(108, 214)
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(126, 20)
        Me.txtCost.TabIndex = 15
        '
        'txtDuration
        '
        Me.txtDuration.Location = New System.Drawing.Point(108, 185)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(126, 20)
        Me.txtDuration.TabIndex = 14
        '
        'dtFinish
        '
        Me.dtFinish.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFinish.Location = New System.Drawing.Point(108, 154)
        Me.dtFinish.Name = "dtFinish"
        Me.dtFinish.Size = New System.Drawing.Size(126, 20)
        Me.dtFinish.TabIndex = 13
        '
        'dtStart
        '
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStart.Location = New System.Drawing.Point(108, 125)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Size = New System.Drawing.Size(126, 20)
        Me.dtStart.TabIndex = 12
        '
        'txtWork
        '
        Me.txtWork.Location = New System.Drawing.Point(108, 97)
        Me.txtWork.Name = "txtWork"
        Me.txtWork.Size = New System.Drawing.Size(126, 20)
        Me.txtWork.TabIndex = 11
        '
        'txtTaskName
        '
        Me.txtTaskName.Location = New System.Drawing.Point(108, 16)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(214, 20)
        Me.txtTaskName.TabIndex = 9
        '
        'lblRemainingWork
        '
        Me.lblRemainingWork.AutoSize = True
        Me.lblRemainingWork.Location = New System.Drawing.Point(8, 271)
        Me.lblRemainingWork.Name = "lblRemainingWork"
        Me.lblRemainingWork.Size = New System.Drawing.Size(86, 13)
        Me.lblRemainingWork.TabIndex = 8
        Me.lblRemainingWork.Text = "Remaining Work"
        '
        'lblCompletedWork
        '
        Me.lblCompletedWork.AutoSize = True
        Me.lblCompletedWork.Location = New System.Drawing.Point(8, 245)
        Me.lblCompletedWork.Name = "lblCompletedWork"
        Me.lblCompletedWork.Size = New System.Drawing.Size(86, 13)
        Me.lblCompletedWork.TabIndex = 7
        Me.lblCompletedWork.Text = "Completed Work"
        '
        'lblCost
        '
        Me.lblCost.AutoSize = True
        Me.lblCost.Location = New System.Drawing.Point(8, 214)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(28, 13)
        Me.lblCost.TabIndex = 6
        Me.lblCost.Text = "Cost"
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.Location = New System.Drawing.Point(8, 185)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(47, 13)
        Me.lblDuration.TabIndex = 5
        Me.lblDuration.Text = "Duration"
        '
        'lblFinish
        '
        Me.lblFinish.AutoSize = True
        Me.lblFinish.Location = New System.Drawing.Point(8, 154)
        Me.lblFinish.Name = "lblFinish"
        Me.lblFinish.Size = New System.Drawing.Size(34, 13)
        Me.lblFinish.TabIndex = 4
        Me.lblFinish.Text = "Finish"
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(8, 125)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(29, 13)
        Me.lblStart.TabIndex = 3
        Me.lblStart.Text = "Start"
        '
        'lblWork
        '
        Me.lblWork.AutoSize = True
        Me.lblWork.Location = New System.Drawing.Point(8, 97)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(33, 13)
        Me.lblWork.TabIndex = 2
        Me.lblWork.Text = "Work"
        '
        'lblResources
        '
        Me.lblResources.AutoSize = True
        Me.lblResources.Location = New System.Drawing.Point(8, 42)
        Me.lblResources.Name = "lblResources"
        Me.lblResources.Size = New System.Drawing.Size(58, 13)
        Me.lblResources.TabIndex = 1
        Me.lblResources.Text = "Resources"
        '
        'lblTaskName
        '
        Me.lblTaskName.AutoSize = True
        Me.lblTaskName.Location = New System.Drawing.Point(8, 16)
        Me.lblTaskName.Name = "lblTaskName"
        Me.lblTaskName.Size = New System.Drawing.Size(62, 13)
        Me.lblTaskName.TabIndex = 0
        Me.lblTaskName.Text = "Task Name"
        '
        'tpNotes
        '
        Me.tpNotes.Controls.Add(Me.rtNotes)
        Me.tpNotes.Location = New System.Drawing.Point(4, 22)
        Me.tpNotes.Name = "tpNotes"
        Me.tpNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNotes.Size = New System.Drawing.Size(617, 346)
        Me.tpNotes.TabIndex = 1
        Me.tpNotes.Text = "Notes"
        Me.tpNotes.UseVisualStyleBackColor = True
        '
        'rtNotes
        '
        Me.rtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtNotes.Location = New System.Drawing.Point(3, 3)
        Me.rtNotes.Name = "rtNotes"
        Me.rtNotes.Size = New System.Drawing.Size(611, 340)
        Me.rtNotes.TabIndex = 0
        Me.rtNotes.Text = ""
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btCancel)
        Me.Panel2.Controls.Add(Me.btOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 322)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(625, 50)
        Me.Panel2.TabIndex = 1
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(498, 14)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(89, 23)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(354, 15)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(89, 23)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'rbFixed
        '
        Me.rbFixed.AutoSize = True
        Me.rbFixed.BackColor = System.Drawing.Color.Transparent
        Me.rbFixed.Location = New System.Drawing.Point(240, 214)
        Me.rbFixed.Name = "rbFixed"
        Me.rbFixed.Size = New System.Drawing.Size(50, 17)
        Me.rbFixed.TabIndex = 32
        Me.rbFixed.TabStop = True
        Me.rbFixed.Text = "Fixed"
        Me.rbFixed.UseVisualStyleBackColor = True
        '
        'rbWork
        '
        Me.rbWork.AutoSize = True
        Me.rbWork.BackColor = System.Drawing.Color.Transparent
        Me.rbWork.Location = New System.Drawing.Point(297, 214)
        Me.rbWork.Name = "rbWork"
        Me.rbWork.Size = New System.Drawing.Size(51, 17)
        Me.rbWork.TabIndex = 33
        Me.rbWork.TabStop = True
        Me.rbWork.Text = "Work"
        Me.rbWork.UseVisualStyleBackColor = True
        '
        'TaskView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 372)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TaskView"
        Me.Text = "Update Task"
        Me.Panel1.ResumeLayout(False)
        Me.tcTask.ResumeLayout(False)
        Me.tpTask.ResumeLayout(False)
        Me.tpTask.PerformLayout()
        CType(Me.nuCompleted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuPriority, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNotes.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tcTask As System.Windows.Forms.TabControl
    Friend WithEvents tpNotes As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tpTask As System.Windows.Forms.TabPage
    Friend WithEvents lblRemainingWork As System.Windows.Forms.Label
    Friend WithEvents lblCompletedWork As System.Windows.Forms.Label
    Friend WithEvents lblCost As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblFinish As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents lblResources As System.Windows.Forms.Label
    Friend WithEvents lblTaskName As System.Windows.Forms.Label
    Friend WithEvents lblPriority As System.Windows.Forms.Label
    Friend WithEvents lblWBS As System.Windows.Forms.Label
    Friend WithEvents txtRemainingWork As System.Windows.Forms.TextBox
    Friend WithEvents txtCompletedWork As System.Windows.Forms.TextBox
    Friend WithEvents txtCost As System.Windows.Forms.TextBox
    Friend WithEvents txtDuration As System.Windows.Forms.TextBox
    Friend WithEvents dtFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtWork As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents dtFinishConstraint As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartConstraint As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkFinishConstraint As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents chkStartConstraint As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkMilestone As jaltavan.SkinControls.SkinCheckBox
    Friend WithEvents nuPriority As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtWBSCode As System.Windows.Forms.TextBox
    Friend WithEvents nuCompleted As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents btOK As jaltavan.SkinControls.SkinButton
    Friend WithEvents rtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents lbResource As System.Windows.Forms.ListBox
    Friend WithEvents rbWork As jaltavan.SkinControls.SkinRadioButton
    Friend WithEvents rbFixed As jaltavan.SkinControls.SkinRadioButton
End Class
