<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTiming_Team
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTiming_Team))
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.TabControl1 = New Global.CustomControls.ExtendedTabControl
        Me.TabPage1 = New Global.CustomControls.ExtendedTabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ListViewWorkPackage = New Global.CustomControls.ExtendedListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ToolStripWorkPackage = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonAddWorkPackage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRemoveWorkPackage = New System.Windows.Forms.ToolStripButton
        Me.ListViewMilestones = New Global.CustomControls.ExtendedListView
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ToolStripMilestone = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonAddMilestone = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRemoveMilestone = New System.Windows.Forms.ToolStripButton
        Me.TabPage2 = New Global.CustomControls.ExtendedTabPage
        Me.ListViewTeam = New Global.CustomControls.ExtendedListView
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ToolStripTeam = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonAddTeamMember = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRemoveTeamMember = New System.Windows.Forms.ToolStripButton
        Me.PanelMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.Items.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripWorkPackage.SuspendLayout()
        Me.ToolStripMilestone.SuspendLayout()
        Me.TabPage2.Items.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ToolStripTeam.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.TabControl1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(417, 425)
        Me.PanelMain.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(417, 425)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Items.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage1.Items.Name = ""
        Me.TabPage1.Items.Size = New System.Drawing.Size(403, 393)
        Me.TabPage1.Items.TabIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(409, 399)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Timing"
        Me.TabPage1.UseVisualStyleBackColor = True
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListViewWorkPackage)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripWorkPackage)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListViewMilestones)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStripMilestone)
        Me.SplitContainer1.Size = New System.Drawing.Size(403, 393)
        Me.SplitContainer1.SplitterDistance = 187
        Me.SplitContainer1.TabIndex = 2
        '
        'ListViewWorkPackage
        '
        Me.ListViewWorkPackage.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewWorkPackage.ColumnIndexToSortOn = 0
        Me.ListViewWorkPackage.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListViewWorkPackage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewWorkPackage.FullRowSelect = True
        Me.ListViewWorkPackage.GridLines = True
        Me.ListViewWorkPackage.HideSelection = False
        Me.ListViewWorkPackage.Location = New System.Drawing.Point(0, 25)
        Me.ListViewWorkPackage.MultiSelect = False
        Me.ListViewWorkPackage.Name = "ListViewWorkPackage"
        Me.ListViewWorkPackage.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewWorkPackage.Size = New System.Drawing.Size(403, 162)
        Me.ListViewWorkPackage.TabIndex = 0
        Me.ListViewWorkPackage.UseCompatibleStateImageBehavior = False
        Me.ListViewWorkPackage.View = System.Windows.Forms.View.Details
        Me.ListViewWorkPackage.VirtualMode = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Work package"
        Me.ColumnHeader1.Width = 129
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Estimated time"
        Me.ColumnHeader2.Width = 94
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Responsible"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Due data"
        Me.ColumnHeader4.Width = 72
        '
        'ToolStripWorkPackage
        '
        Me.ToolStripWorkPackage.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripWorkPackage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddWorkPackage, Me.ToolStripButtonRemoveWorkPackage})
        Me.ToolStripWorkPackage.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripWorkPackage.Name = "ToolStripWorkPackage"
        Me.ToolStripWorkPackage.Size = New System.Drawing.Size(403, 25)
        Me.ToolStripWorkPackage.TabIndex = 1
        Me.ToolStripWorkPackage.Text = "ToolStrip1"
        '
        'ToolStripButtonAddWorkPackage
        '
        Me.ToolStripButtonAddWorkPackage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddWorkPackage.Image = CType(resources.GetObject("ToolStripButtonAddWorkPackage.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddWorkPackage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddWorkPackage.Name = "ToolStripButtonAddWorkPackage"
        Me.ToolStripButtonAddWorkPackage.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddWorkPackage.Text = "Add"
        '
        'ToolStripButtonRemoveWorkPackage
        '
        Me.ToolStripButtonRemoveWorkPackage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRemoveWorkPackage.Image = CType(resources.GetObject("ToolStripButtonRemoveWorkPackage.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemoveWorkPackage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemoveWorkPackage.Name = "ToolStripButtonRemoveWorkPackage"
        Me.ToolStripButtonRemoveWorkPackage.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRemoveWorkPackage.Text = "Remove"
        '
        'ListViewMilestones
        '
        Me.ListViewMilestones.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewMilestones.ColumnIndexToSortOn = 0
        Me.ListViewMilestones.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.ListViewMilestones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewMilestones.FullRowSelect = True
        Me.ListViewMilestones.GridLines = True
        Me.ListViewMilestones.HideSelection = False
        Me.ListViewMilestones.Location = New System.Drawing.Point(0, 25)
        Me.ListViewMilestones.MultiSelect = False
        Me.ListViewMilestones.Name = "ListViewMilestones"
        Me.ListViewMilestones.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewMilestones.Size = New System.Drawing.Size(403, 177)
        Me.ListViewMilestones.TabIndex = 1
        Me.ListViewMilestones.UseCompatibleStateImageBehavior = False
        Me.ListViewMilestones.View = System.Windows.Forms.View.Details
        Me.ListViewMilestones.VirtualMode = True
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Milestone"
        Me.ColumnHeader5.Width = 126
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Description"
        Me.ColumnHeader6.Width = 138
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Begin"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "End"
        '
        'ToolStripMilestone
        '
        Me.ToolStripMilestone.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMilestone.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddMilestone, Me.ToolStripButtonRemoveMilestone})
        Me.ToolStripMilestone.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMilestone.Name = "ToolStripMilestone"
        Me.ToolStripMilestone.Size = New System.Drawing.Size(403, 25)
        Me.ToolStripMilestone.TabIndex = 0
        Me.ToolStripMilestone.Text = "ToolStrip1"
        '
        'ToolStripButtonAddMilestone
        '
        Me.ToolStripButtonAddMilestone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddMilestone.Image = CType(resources.GetObject("ToolStripButtonAddMilestone.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddMilestone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddMilestone.Name = "ToolStripButtonAddMilestone"
        Me.ToolStripButtonAddMilestone.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddMilestone.Text = "Add"
        '
        'ToolStripButtonRemoveMilestone
        '
        Me.ToolStripButtonRemoveMilestone.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRemoveMilestone.Image = CType(resources.GetObject("ToolStripButtonRemoveMilestone.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemoveMilestone.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemoveMilestone.Name = "ToolStripButtonRemoveMilestone"
        Me.ToolStripButtonRemoveMilestone.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRemoveMilestone.Text = "Remove"
        '
        'TabPage2
        '
        Me.TabPage2.Items.Controls.Add(Me.ListViewTeam)
        Me.TabPage2.Items.Controls.Add(Me.ToolStripTeam)
        Me.TabPage2.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage2.Items.Name = ""
        Me.TabPage2.Items.Size = New System.Drawing.Size(403, 393)
        Me.TabPage2.Items.TabIndex = 0
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(409, 399)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Team / Communication"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ListViewTeam
        '
        Me.ListViewTeam.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewTeam.ColumnIndexToSortOn = 0
        Me.ListViewTeam.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader15})
        Me.ListViewTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewTeam.FullRowSelect = True
        Me.ListViewTeam.GridLines = True
        Me.ListViewTeam.HideSelection = False
        Me.ListViewTeam.Location = New System.Drawing.Point(0, 25)
        Me.ListViewTeam.MultiSelect = False
        Me.ListViewTeam.Name = "ListViewTeam"
        Me.ListViewTeam.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewTeam.Size = New System.Drawing.Size(403, 368)
        Me.ListViewTeam.TabIndex = 0
        Me.ListViewTeam.UseCompatibleStateImageBehavior = False
        Me.ListViewTeam.View = System.Windows.Forms.View.Details
        Me.ListViewTeam.VirtualMode = True
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "ID"
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Name"
        Me.ColumnHeader12.Width = 129
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Department"
        Me.ColumnHeader13.Width = 111
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Sub Department"
        Me.ColumnHeader14.Width = 115
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Emailaddress"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Role"
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Report to"
        '
        'ToolStripTeam
        '
        Me.ToolStripTeam.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripTeam.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddTeamMember, Me.ToolStripButtonRemoveTeamMember})
        Me.ToolStripTeam.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripTeam.Name = "ToolStripTeam"
        Me.ToolStripTeam.Size = New System.Drawing.Size(403, 25)
        Me.ToolStripTeam.TabIndex = 0
        Me.ToolStripTeam.Text = "ToolStrip1"
        '
        'ToolStripButtonAddTeamMember
        '
        Me.ToolStripButtonAddTeamMember.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddTeamMember.Image = CType(resources.GetObject("ToolStripButtonAddTeamMember.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddTeamMember.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddTeamMember.Name = "ToolStripButtonAddTeamMember"
        Me.ToolStripButtonAddTeamMember.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddTeamMember.Text = "Add"
        '
        'ToolStripButtonRemoveTeamMember
        '
        Me.ToolStripButtonRemoveTeamMember.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRemoveTeamMember.Image = CType(resources.GetObject("ToolStripButtonRemoveTeamMember.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemoveTeamMember.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemoveTeamMember.Name = "ToolStripButtonRemoveTeamMember"
        Me.ToolStripButtonRemoveTeamMember.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRemoveTeamMember.Text = "Remove"
        '
        'FormTiming_Team
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 425)
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "FormTiming_Team"
        Me.Text = "FormTiming_WorkPackage"
        Me.PanelMain.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.Items.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripWorkPackage.ResumeLayout(False)
        Me.ToolStripWorkPackage.PerformLayout()
        Me.ToolStripMilestone.ResumeLayout(False)
        Me.ToolStripMilestone.PerformLayout()
        Me.TabPage2.Items.ResumeLayout(False)
        Me.TabPage2.Items.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.ToolStripTeam.ResumeLayout(False)
        Me.ToolStripTeam.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As Global.CustomControls.ExtendedTabControl
    Friend WithEvents TabPage1 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ListViewWorkPackage As Global.CustomControls.ExtendedListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripWorkPackage As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonAddWorkPackage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRemoveWorkPackage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewMilestones As Global.CustomControls.ExtendedListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripMilestone As System.Windows.Forms.ToolStrip
    Friend WithEvents TabPage2 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents ToolStripButtonAddMilestone As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewTeam As Global.CustomControls.ExtendedListView
    Friend WithEvents ToolStripTeam As System.Windows.Forms.ToolStrip
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripButtonAddTeamMember As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRemoveMilestone As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRemoveTeamMember As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
End Class
