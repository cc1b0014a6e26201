Partial Class frmSelectProject
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lvProject As System.Windows.Forms.ListView
    Friend WithEvents chProjectIdentifier As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProjectCreation As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProjectStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCompletion As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProjectPriority As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProjectOwner As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btCancel As jaltavan.SkinControls.SkinButton
    Friend WithEvents btSelect As jaltavan.SkinControls.SkinButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SkinImage1 As jaltavan.SkinControls.SkinImage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectProject))
        Me.SkinImage1 = New jaltavan.SkinControls.SkinImage()
        Me.lvProject = New System.Windows.Forms.ListView()
        Me.chProjectIdentifier = New System.Windows.Forms.ColumnHeader()
        Me.chProjectCreation = New System.Windows.Forms.ColumnHeader()
        Me.chDesc = New System.Windows.Forms.ColumnHeader()
        Me.chProjectStatus = New System.Windows.Forms.ColumnHeader()
        Me.chCompletion = New System.Windows.Forms.ColumnHeader()
        Me.chProjectPriority = New System.Windows.Forms.ColumnHeader()
        Me.chProjectOwner = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btCancel = New jaltavan.SkinControls.SkinButton()
        Me.btSelect = New jaltavan.SkinControls.SkinButton()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SkinImage1
        '
        Me.SkinImage1.Scheme = jaltavan.SkinControls.Schemes.kpmslib
        '
        'lvProject
        '
        Me.lvProject.AutoArrange = False
        Me.lvProject.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lvProject.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvProject.CheckBoxes = True
        Me.lvProject.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chProjectIdentifier, Me.chProjectCreation, Me.chDesc, Me.chProjectStatus, Me.chCompletion, Me.chProjectPriority, Me.chProjectOwner})
        Me.lvProject.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lvProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvProject.FullRowSelect = True
        Me.lvProject.GridLines = True
        Me.lvProject.HideSelection = False
        Me.lvProject.LabelWrap = False
        Me.lvProject.Location = New System.Drawing.Point(0, 0)
        Me.lvProject.MultiSelect = False
        Me.lvProject.Name = "lvProject"
        Me.lvProject.Size = New System.Drawing.Size(763, 461)
        Me.lvProject.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvProject.TabIndex = 7
        Me.lvProject.UseCompatibleStateImageBehavior = False
        Me.lvProject.View = System.Windows.Forms.View.Details
        '
        'chProjectIdentifier
        '
        Me.chProjectIdentifier.Text = "Project Identifier"
        Me.chProjectIdentifier.Width = 250
        '
        'chProjectCreation
        '
        Me.chProjectCreation.Text = "Creation Date"
        Me.chProjectCreation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chProjectCreation.Width = 200
        '
        'chDesc
        '
        Me.chDesc.Text = "Last Modified Date"
        Me.chDesc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chDesc.Width = 139
        '
        'chProjectStatus
        '
        Me.chProjectStatus.Text = "Status"
        Me.chProjectStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chProjectStatus.Width = 103
        '
        'chCompletion
        '
        Me.chCompletion.Text = "Percentage of Completion"
        Me.chCompletion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chCompletion.Width = 160
        '
        'chProjectPriority
        '
        Me.chProjectPriority.Text = "Priority"
        Me.chProjectPriority.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chProjectPriority.Width = 150
        '
        'chProjectOwner
        '
        Me.chProjectOwner.Text = "Owner"
        Me.chProjectOwner.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chProjectOwner.Width = 100
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "rp.ico")
        Me.ImageList1.Images.SetKeyName(1, "searchx.ICO")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btCancel)
        Me.Panel2.Controls.Add(Me.btSelect)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 461)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(763, 46)
        Me.Panel2.TabIndex = 14
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(573, 12)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(88, 28)
        Me.btCancel.TabIndex = 16
        Me.btCancel.Text = "Cancel"
        '
        'btSelect
        '
        Me.btSelect.Location = New System.Drawing.Point(443, 12)
        Me.btSelect.Name = "btSelect"
        Me.btSelect.Size = New System.Drawing.Size(88, 28)
        Me.btSelect.TabIndex = 15
        Me.btSelect.Text = "Select"
        '
        'frmSelectProject
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(763, 507)
        Me.Controls.Add(Me.lvProject)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectProject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Project"
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
