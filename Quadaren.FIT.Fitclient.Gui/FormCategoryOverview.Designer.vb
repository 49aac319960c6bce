<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCategoryOverview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCategoryOverview))
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListViewCategory = New Global.CustomControls.ExtendedListView()
        Me.ToolStripCategory = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAddCategory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRemoveCategory = New System.Windows.Forms.ToolStripButton()
        Me.ListViewSubCategory = New Global.CustomControls.ExtendedListView()
        Me.ToolStripSubCategory = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAddSubCategory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRemoveSubCategory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.PanelMain.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStripCategory.SuspendLayout()
        Me.ToolStripSubCategory.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.SplitContainer1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(401, 369)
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListViewCategory)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStripCategory)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListViewSubCategory)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStripSubCategory)
        Me.SplitContainer1.Size = New System.Drawing.Size(401, 369)
        Me.SplitContainer1.SplitterDistance = 171
        Me.SplitContainer1.TabIndex = 0
        '
        'ListViewCategory
        '
        Me.ListViewCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewCategory.HideSelection = False
        Me.ListViewCategory.Location = New System.Drawing.Point(0, 25)
        Me.ListViewCategory.MultiSelect = False
        Me.ListViewCategory.Name = "ListViewCategory"
        Me.ListViewCategory.Size = New System.Drawing.Size(401, 146)
        Me.ListViewCategory.TabIndex = 0
        Me.ListViewCategory.UseCompatibleStateImageBehavior = False
        Me.ListViewCategory.View = System.Windows.Forms.View.List
        Me.ListViewCategory.VirtualMode = True
        '
        'ToolStripCategory
        '
        Me.ToolStripCategory.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripCategory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddCategory, Me.ToolStripButtonRemoveCategory})
        Me.ToolStripCategory.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripCategory.Name = "ToolStripCategory"
        Me.ToolStripCategory.Size = New System.Drawing.Size(401, 25)
        Me.ToolStripCategory.TabIndex = 0
        Me.ToolStripCategory.Text = "ToolStrip1"
        '
        'ToolStripButtonAddCategory
        '
        Me.ToolStripButtonAddCategory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddCategory.Image = My.Resources.Resources.add2
        Me.ToolStripButtonAddCategory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddCategory.Name = "ToolStripButtonAddCategory"
        Me.ToolStripButtonAddCategory.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddCategory.Text = "Add"
        '
        'ToolStripButtonRemoveCategory
        '
        Me.ToolStripButtonRemoveCategory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRemoveCategory.Image = My.Resources.Resources.delete2
        Me.ToolStripButtonRemoveCategory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemoveCategory.Name = "ToolStripButtonRemoveCategory"
        Me.ToolStripButtonRemoveCategory.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRemoveCategory.Text = "Remove"
        '
        'ListViewSubCategory
        '
        Me.ListViewSubCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewSubCategory.HideSelection = False
        Me.ListViewSubCategory.Location = New System.Drawing.Point(0, 25)
        Me.ListViewSubCategory.MultiSelect = False
        Me.ListViewSubCategory.Name = "ListViewSubCategory"
        Me.ListViewSubCategory.Size = New System.Drawing.Size(401, 169)
        Me.ListViewSubCategory.TabIndex = 1
        Me.ListViewSubCategory.UseCompatibleStateImageBehavior = False
        Me.ListViewSubCategory.View = System.Windows.Forms.View.List
        Me.ListViewSubCategory.VirtualMode = True
        '
        'ToolStripSubCategory
        '
        Me.ToolStripSubCategory.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripSubCategory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAddSubCategory, Me.ToolStripButtonRemoveSubCategory})
        Me.ToolStripSubCategory.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripSubCategory.Name = "ToolStripSubCategory"
        Me.ToolStripSubCategory.Size = New System.Drawing.Size(401, 25)
        Me.ToolStripSubCategory.TabIndex = 0
        Me.ToolStripSubCategory.Text = "ToolStrip2"
        '
        'ToolStripButtonAddSubCategory
        '
        Me.ToolStripButtonAddSubCategory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAddSubCategory.Image = My.Resources.Resources.add2
        Me.ToolStripButtonAddSubCategory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddSubCategory.Name = "ToolStripButtonAddSubCategory"
        Me.ToolStripButtonAddSubCategory.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonAddSubCategory.Text = "Add"
        '
        'ToolStripButtonRemoveSubCategory
        '
        Me.ToolStripButtonRemoveSubCategory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRemoveSubCategory.Image = My.Resources.Resources.delete2
        Me.ToolStripButtonRemoveSubCategory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemoveSubCategory.Name = "ToolStripButtonRemoveSubCategory"
        Me.ToolStripButtonRemoveSubCategory.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRemoveSubCategory.Text = "Remove"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonClose})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(401, 25)
        Me.ToolStripMain.TabIndex = 2
        Me.ToolStripMain.Text = "ToolStrip1"
        Me.ToolStripMain.Visible = False
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonClose.Text = "Close"
        '
        'FormCategoryOverview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 369)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Name = "FormCategoryOverview"
        Me.Text = "FormCategories"
        Me.PanelMain.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStripCategory.ResumeLayout(False)
        Me.ToolStripCategory.PerformLayout()
        Me.ToolStripSubCategory.ResumeLayout(False)
        Me.ToolStripSubCategory.PerformLayout()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripCategory As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonAddCategory As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRemoveCategory As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSubCategory As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonAddSubCategory As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRemoveSubCategory As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewCategory As Global.CustomControls.ExtendedListView
    Friend WithEvents ListViewSubCategory As Global.CustomControls.ExtendedListView
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
End Class
