<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOverview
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
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ListViewName = New Global.CustomControls.ExtendedListView
        Me.ContextMenuStripRevision = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemNewRevision = New System.Windows.Forms.ToolStripMenuItem
        Me.ListViewRevision = New Global.CustomControls.ExtendedListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCategories = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRoles = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPartDescription = New System.Windows.Forms.ToolStripButton
        Me.PanelMain.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStripRevision.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.SplitContainer1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 25)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(493, 241)
        Me.PanelMain.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListViewName)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListViewRevision)
        Me.SplitContainer1.Size = New System.Drawing.Size(493, 241)
        Me.SplitContainer1.SplitterDistance = 113
        Me.SplitContainer1.TabIndex = 1
        '
        'ListViewName
        '
        Me.ListViewName.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewName.ColumnIndexToSortOn = 0
        Me.ListViewName.ContextMenuStrip = Me.ContextMenuStripRevision
        Me.ListViewName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewName.FullRowSelect = True
        Me.ListViewName.GridLines = True
        Me.ListViewName.HideSelection = False
        Me.ListViewName.Location = New System.Drawing.Point(0, 0)
        Me.ListViewName.MultiSelect = False
        Me.ListViewName.Name = "ListViewName"
        Me.ListViewName.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewName.Size = New System.Drawing.Size(493, 113)
        Me.ListViewName.TabIndex = 0
        Me.ListViewName.UseCompatibleStateImageBehavior = False
        Me.ListViewName.View = System.Windows.Forms.View.List
        Me.ListViewName.VirtualMode = True
        '
        'ContextMenuStripRevision
        '
        Me.ContextMenuStripRevision.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemNewRevision})
        Me.ContextMenuStripRevision.Name = "ContextMenuStripRevision"
        Me.ContextMenuStripRevision.ShowImageMargin = False
        Me.ContextMenuStripRevision.Size = New System.Drawing.Size(122, 26)
        '
        'ToolStripMenuItemNewRevision
        '
        Me.ToolStripMenuItemNewRevision.Name = "ToolStripMenuItemNewRevision"
        Me.ToolStripMenuItemNewRevision.Size = New System.Drawing.Size(121, 22)
        Me.ToolStripMenuItemNewRevision.Text = "New revision"
        '
        'ListViewRevision
        '
        Me.ListViewRevision.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewRevision.ColumnIndexToSortOn = 0
        Me.ListViewRevision.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListViewRevision.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewRevision.FullRowSelect = True
        Me.ListViewRevision.GridLines = True
        Me.ListViewRevision.HideSelection = False
        Me.ListViewRevision.Location = New System.Drawing.Point(0, 0)
        Me.ListViewRevision.MultiSelect = False
        Me.ListViewRevision.Name = "ListViewRevision"
        Me.ListViewRevision.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewRevision.Size = New System.Drawing.Size(493, 124)
        Me.ListViewRevision.TabIndex = 1
        Me.ListViewRevision.UseCompatibleStateImageBehavior = False
        Me.ListViewRevision.View = System.Windows.Forms.View.Details
        Me.ListViewRevision.VirtualMode = True
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Revision"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Status"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Auditor description"
        Me.ColumnHeader5.Width = 300
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Revision"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNew, Me.ToolStripButtonCategories, Me.ToolStripButtonRoles, Me.ToolStripButtonPartDescription})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(493, 25)
        Me.ToolStripMain.TabIndex = 2
        Me.ToolStripMain.Text = "ToolStrip1"
        '
        'ToolStripButtonNew
        '
        Me.ToolStripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNew.Image = My.Resources.Resources.book_blue_new
        Me.ToolStripButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNew.Name = "ToolStripButtonNew"
        Me.ToolStripButtonNew.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonNew.Text = "New"
        '
        'ToolStripButtonCategories
        '
        Me.ToolStripButtonCategories.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCategories.Image = My.Resources.Resources.books
        Me.ToolStripButtonCategories.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCategories.Name = "ToolStripButtonCategories"
        Me.ToolStripButtonCategories.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonCategories.Text = "Categories"
        '
        'ToolStripButtonRoles
        '
        Me.ToolStripButtonRoles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRoles.Image = My.Resources.Resources.businessman2
        Me.ToolStripButtonRoles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRoles.Name = "ToolStripButtonRoles"
        Me.ToolStripButtonRoles.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRoles.Text = "Roles"
        '
        'ToolStripButtonPartDescription
        '
        Me.ToolStripButtonPartDescription.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPartDescription.Image = My.Resources.Resources.bookmark
        Me.ToolStripButtonPartDescription.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPartDescription.Name = "ToolStripButtonPartDescription"
        Me.ToolStripButtonPartDescription.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPartDescription.Text = "Part Description"
        '
        'FormOverview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(493, 266)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Name = "FormOverview"
        Me.Text = "FormOverview"
        Me.PanelMain.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStripRevision.ResumeLayout(False)
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCategories As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPartDescription As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewName As Global.CustomControls.ExtendedListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListViewRevision As Global.CustomControls.ExtendedListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenuStripRevision As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemNewRevision As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripButtonRoles As System.Windows.Forms.ToolStripButton
End Class
