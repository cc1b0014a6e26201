<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchEngine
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchEngine))
        Me.gbSearch = New System.Windows.Forms.GroupBox
        Me.blSearch = New jaltavan.SkinControls.SkinButton
        Me.txtCriteria = New System.Windows.Forms.TextBox
        Me.lblKeywords = New System.Windows.Forms.Label
        Me.lvSearchDoc = New System.Windows.Forms.ListView
        Me.DocumentName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ProjectName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Content = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmSearchEngine = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmOpenProject = New System.Windows.Forms.ToolStripMenuItem
        Me.cmRetrieveFile = New System.Windows.Forms.ToolStripMenuItem
        Me.gbSearch.SuspendLayout()
        Me.cmSearchEngine.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSearch
        '
        Me.gbSearch.Controls.Add(Me.blSearch)
        Me.gbSearch.Controls.Add(Me.txtCriteria)
        Me.gbSearch.Controls.Add(Me.lblKeywords)
        Me.gbSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSearch.Location = New System.Drawing.Point(0, 0)
        Me.gbSearch.Name = "gbSearch"
        Me.gbSearch.Size = New System.Drawing.Size(572, 66)
        Me.gbSearch.TabIndex = 0
        Me.gbSearch.TabStop = False
        Me.gbSearch.Text = "Search Criteria"
        '
        'blSearch
        '
        Me.blSearch.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.blSearch.Location = New System.Drawing.Point(402, 21)
        Me.blSearch.Name = "blSearch"
        Me.blSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.blSearch.Size = New System.Drawing.Size(96, 32)
        Me.blSearch.TabIndex = 14
        Me.blSearch.Text = "Search"
        '
        'txtCriteria
        '
        Me.txtCriteria.Location = New System.Drawing.Point(66, 28)
        Me.txtCriteria.Name = "txtCriteria"
        Me.txtCriteria.Size = New System.Drawing.Size(318, 20)
        Me.txtCriteria.TabIndex = 1
        '
        'lblKeywords
        '
        Me.lblKeywords.AutoSize = True
        Me.lblKeywords.Location = New System.Drawing.Point(12, 28)
        Me.lblKeywords.Name = "lblKeywords"
        Me.lblKeywords.Size = New System.Drawing.Size(48, 13)
        Me.lblKeywords.TabIndex = 0
        Me.lblKeywords.Text = "Keyword"
        '
        'lvSearchDoc
        '
        Me.lvSearchDoc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DocumentName, Me.ProjectName, Me.Content})
        Me.lvSearchDoc.ContextMenuStrip = Me.cmSearchEngine
        Me.lvSearchDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSearchDoc.HideSelection = False
        Me.lvSearchDoc.Location = New System.Drawing.Point(0, 66)
        Me.lvSearchDoc.Name = "lvSearchDoc"
        Me.lvSearchDoc.Size = New System.Drawing.Size(572, 303)
        Me.lvSearchDoc.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvSearchDoc.TabIndex = 1
        Me.lvSearchDoc.UseCompatibleStateImageBehavior = False
        Me.lvSearchDoc.View = System.Windows.Forms.View.Details
        '
        'DocumentName
        '
        Me.DocumentName.Text = "Document Name"
        Me.DocumentName.Width = 118
        '
        'ProjectName
        '
        Me.ProjectName.Text = "Project Name"
        Me.ProjectName.Width = 111
        '
        'Content
        '
        Me.Content.Text = "Content"
        '
        'cmSearchEngine
        '
        Me.cmSearchEngine.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmOpenProject, Me.cmRetrieveFile})
        Me.cmSearchEngine.Name = "cmSearchEngine"
        Me.cmSearchEngine.Size = New System.Drawing.Size(153, 70)
        '
        'cmOpenProject
        '
        Me.cmOpenProject.Image = CType(resources.GetObject("cmOpenProject.Image"), System.Drawing.Image)
        Me.cmOpenProject.Name = "cmOpenProject"
        Me.cmOpenProject.Size = New System.Drawing.Size(152, 22)
        Me.cmOpenProject.Text = "Open Project"
        '
        'cmRetrieveFile
        '
        Me.cmRetrieveFile.Image = CType(resources.GetObject("cmRetrieveFile.Image"), System.Drawing.Image)
        Me.cmRetrieveFile.Name = "cmRetrieveFile"
        Me.cmRetrieveFile.Size = New System.Drawing.Size(152, 22)
        Me.cmRetrieveFile.Text = "Retrieve File"
        '
        'frmSearchEngine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 369)
        Me.Controls.Add(Me.lvSearchDoc)
        Me.Controls.Add(Me.gbSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmSearchEngine"
        Me.Text = "Search Document"
        Me.TopMost = True
        Me.gbSearch.ResumeLayout(False)
        Me.gbSearch.PerformLayout()
        Me.cmSearchEngine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbSearch As System.Windows.Forms.GroupBox
    Friend WithEvents lblKeywords As System.Windows.Forms.Label
    Friend WithEvents lvSearchDoc As System.Windows.Forms.ListView
    Friend WithEvents DocumentName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProjectName As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtCriteria As System.Windows.Forms.TextBox
    Friend WithEvents blSearch As jaltavan.SkinControls.SkinButton
    Friend WithEvents Content As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmSearchEngine As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmOpenProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmRetrieveFile As System.Windows.Forms.ToolStripMenuItem
End Class
