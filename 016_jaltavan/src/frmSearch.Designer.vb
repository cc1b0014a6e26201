<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtPhonetic As System.Windows.Forms.TextBox
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblPhonetic As System.Windows.Forms.Label
    Friend WithEvents btSearch As jaltavan.SkinControls.SkinButton
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.txtPhonetic = New System.Windows.Forms.TextBox
        Me.lblPhonetic = New System.Windows.Forms.Label
        Me.btSearch = New jaltavan.SkinControls.SkinButton
        Me.btCancel = New jaltavan.SkinControls.SkinButton
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dtEndDate)
        Me.Panel2.Controls.Add(Me.dtStartDate)
        Me.Panel2.Controls.Add(Me.lblEndDate)
        Me.Panel2.Controls.Add(Me.lblStartDate)
        Me.Panel2.Controls.Add(Me.txtPhonetic)
        Me.Panel2.Controls.Add(Me.lblPhonetic)
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(360, 72)
        Me.Panel2.TabIndex = 1
        '
        'dtEndDate
        '
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEndDate.Location = New System.Drawing.Point(240, 40)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(112, 20)
        Me.dtEndDate.TabIndex = 7
        Me.dtEndDate.Value = New Date(2005, 10, 8, 0, 0, 0, 0)
        '
        'dtStartDate
        '
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStartDate.Location = New System.Drawing.Point(64, 40)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(112, 20)
        Me.dtStartDate.TabIndex = 6
        Me.dtStartDate.Value = New Date(2005, 10, 8, 0, 0, 0, 0)
        '
        'lblEndDate
        '
        Me.lblEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndDate.Location = New System.Drawing.Point(184, 40)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(56, 23)
        Me.lblEndDate.TabIndex = 5
        Me.lblEndDate.Text = "End Date"
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartDate.Location = New System.Drawing.Point(8, 40)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(64, 23)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "Start Date"
        '
        'txtPhonetic
        '
        Me.txtPhonetic.Location = New System.Drawing.Point(64, 8)
        Me.txtPhonetic.Name = "txtPhonetic"
        Me.txtPhonetic.Size = New System.Drawing.Size(280, 20)
        Me.txtPhonetic.TabIndex = 0
        '
        'lblPhonetic
        '
        Me.lblPhonetic.BackColor = System.Drawing.Color.Transparent
        Me.lblPhonetic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPhonetic.Location = New System.Drawing.Point(8, 8)
        Me.lblPhonetic.Name = "lblPhonetic"
        Me.lblPhonetic.Size = New System.Drawing.Size(56, 16)
        Me.lblPhonetic.TabIndex = 1
        Me.lblPhonetic.Text = "Keyword"
        '
        'btSearch
        '
        Me.btSearch.Location = New System.Drawing.Point(64, 88)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(104, 32)
        Me.btSearch.TabIndex = 5
        Me.btSearch.Text = "Search"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(200, 88)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(104, 32)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "Cancel"
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(368, 133)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btSearch)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Project"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
