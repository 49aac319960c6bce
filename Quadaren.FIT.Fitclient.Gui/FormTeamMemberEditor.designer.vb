<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTeamMemberEditor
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
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ListViewComboBoxRole = New Global.CustomControls.ListViewComboBox()
        Me.LabelEmailAddress = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListViewComboBoxReportTo = New Global.CustomControls.ListViewComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelSubDepartment = New System.Windows.Forms.Label()
        Me.LabelDepartment = New System.Windows.Forms.Label()
        Me.LabelEmployeeName = New System.Windows.Forms.Label()
        Me.ListViewComboBoxTeamMember = New Global.CustomControls.ListViewComboBox()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonApply = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCancel = New System.Windows.Forms.ToolStripButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelMain.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.Label6)
        Me.PanelMain.Controls.Add(Me.ListViewComboBoxRole)
        Me.PanelMain.Controls.Add(Me.LabelEmailAddress)
        Me.PanelMain.Controls.Add(Me.Label5)
        Me.PanelMain.Controls.Add(Me.ListViewComboBoxReportTo)
        Me.PanelMain.Controls.Add(Me.Label2)
        Me.PanelMain.Controls.Add(Me.LabelSubDepartment)
        Me.PanelMain.Controls.Add(Me.LabelDepartment)
        Me.PanelMain.Controls.Add(Me.LabelEmployeeName)
        Me.PanelMain.Controls.Add(Me.ListViewComboBoxTeamMember)
        Me.PanelMain.Controls.Add(Me.ToolStrip1)
        Me.PanelMain.Controls.Add(Me.Label4)
        Me.PanelMain.Controls.Add(Me.Label3)
        Me.PanelMain.Controls.Add(Me.Label1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(325, 205)
        Me.PanelMain.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(55, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Role"
        '
        'ListViewComboBoxRole
        '
        Me.ListViewComboBoxRole.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ListViewComboBoxRole.DropDownWindowSize = New System.Drawing.Size(121, 200)
        '
        '
        '
        Me.ListViewComboBoxRole.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxRole.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.ListViewComboBoxRole.ListView.FullRowSelect = True
        Me.ListViewComboBoxRole.ListView.GridLines = True
        Me.ListViewComboBoxRole.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewComboBoxRole.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxRole.ListView.MultiSelect = False
        Me.ListViewComboBoxRole.ListView.Name = ""
        Me.ListViewComboBoxRole.ListView.SelectSmallImageList = Nothing
        Me.ListViewComboBoxRole.ListView.Size = New System.Drawing.Size(121, 200)
        Me.ListViewComboBoxRole.ListView.TabIndex = 0
        Me.ListViewComboBoxRole.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxRole.ListView.VirtualMode = True
        Me.ListViewComboBoxRole.Location = New System.Drawing.Point(100, 144)
        Me.ListViewComboBoxRole.Name = "ListViewComboBoxRole"
        Me.ListViewComboBoxRole.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxRole.TabIndex = 4
        '
        'LabelEmailAddress
        '
        Me.LabelEmailAddress.AutoSize = True
        Me.LabelEmailAddress.Location = New System.Drawing.Point(97, 119)
        Me.LabelEmailAddress.Name = "LabelEmailAddress"
        Me.LabelEmailAddress.Size = New System.Drawing.Size(39, 13)
        Me.LabelEmailAddress.TabIndex = 3
        Me.LabelEmailAddress.Text = "Label6"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Emailaddress"
        '
        'ListViewComboBoxReportTo
        '
        Me.ListViewComboBoxReportTo.BackColor = System.Drawing.SystemColors.ControlLight
        '
        '
        '
        Me.ListViewComboBoxReportTo.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxReportTo.ListView.FullRowSelect = True
        Me.ListViewComboBoxReportTo.ListView.GridLines = True
        Me.ListViewComboBoxReportTo.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxReportTo.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxReportTo.ListView.MultiSelect = False
        Me.ListViewComboBoxReportTo.ListView.Name = ""
        Me.ListViewComboBoxReportTo.ListView.SelectSmallImageList = Nothing
        Me.ListViewComboBoxReportTo.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxReportTo.ListView.TabIndex = 0
        Me.ListViewComboBoxReportTo.ListView.View = System.Windows.Forms.View.List
        Me.ListViewComboBoxReportTo.ListView.VirtualMode = True
        Me.ListViewComboBoxReportTo.Location = New System.Drawing.Point(100, 176)
        Me.ListViewComboBoxReportTo.Name = "ListViewComboBoxReportTo"
        Me.ListViewComboBoxReportTo.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxReportTo.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(43, 180)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Report at"
        '
        'LabelSubDepartment
        '
        Me.LabelSubDepartment.AutoSize = True
        Me.LabelSubDepartment.Location = New System.Drawing.Point(97, 92)
        Me.LabelSubDepartment.Name = "LabelSubDepartment"
        Me.LabelSubDepartment.Size = New System.Drawing.Size(39, 13)
        Me.LabelSubDepartment.TabIndex = 2
        Me.LabelSubDepartment.Text = "Label6"
        '
        'LabelDepartment
        '
        Me.LabelDepartment.AutoSize = True
        Me.LabelDepartment.Location = New System.Drawing.Point(97, 65)
        Me.LabelDepartment.Name = "LabelDepartment"
        Me.LabelDepartment.Size = New System.Drawing.Size(39, 13)
        Me.LabelDepartment.TabIndex = 1
        Me.LabelDepartment.Text = "Label5"
        '
        'LabelEmployeeName
        '
        Me.LabelEmployeeName.AutoSize = True
        Me.LabelEmployeeName.Location = New System.Drawing.Point(227, 36)
        Me.LabelEmployeeName.Name = "LabelEmployeeName"
        Me.LabelEmployeeName.Size = New System.Drawing.Size(39, 13)
        Me.LabelEmployeeName.TabIndex = 10
        Me.LabelEmployeeName.Text = "Label2"
        '
        'ListViewComboBoxTeamMember
        '
        Me.ListViewComboBoxTeamMember.BackColor = System.Drawing.SystemColors.ControlLight
        '
        '
        '
        Me.ListViewComboBoxTeamMember.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxTeamMember.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListViewComboBoxTeamMember.ListView.FullRowSelect = True
        Me.ListViewComboBoxTeamMember.ListView.GridLines = True
        Me.ListViewComboBoxTeamMember.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxTeamMember.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxTeamMember.ListView.MultiSelect = False
        Me.ListViewComboBoxTeamMember.ListView.Name = ""
        Me.ListViewComboBoxTeamMember.ListView.SelectSmallImageList = Nothing
        Me.ListViewComboBoxTeamMember.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxTeamMember.ListView.TabIndex = 0
        Me.ListViewComboBoxTeamMember.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxTeamMember.ListView.VirtualMode = True
        Me.ListViewComboBoxTeamMember.Location = New System.Drawing.Point(100, 32)
        Me.ListViewComboBoxTeamMember.Name = "ListViewComboBoxTeamMember"
        Me.ListViewComboBoxTeamMember.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxTeamMember.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 200
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonApply, Me.ToolStripButtonCancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(325, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonApply
        '
        Me.ToolStripButtonApply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonApply.Image = My.Resources.Resources.check2
        Me.ToolStripButtonApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonApply.Name = "ToolStripButtonApply"
        Me.ToolStripButtonApply.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonApply.Text = "Apply"
        '
        'ToolStripButtonCancel
        '
        Me.ToolStripButtonCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCancel.Image = My.Resources.Resources.delete2
        Me.ToolStripButtonCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCancel.Name = "ToolStripButtonCancel"
        Me.ToolStripButtonCancel.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonCancel.Text = "Cancel"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Sub department"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Department"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Employee"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 121
        '
        'FormTeamMemberEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(325, 205)
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "FormTeamMemberEditor"
        Me.Text = "FormTeamMemberEditor"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonApply As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButtonCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelSubDepartment As System.Windows.Forms.Label
    Friend WithEvents LabelDepartment As System.Windows.Forms.Label
    Friend WithEvents LabelEmployeeName As System.Windows.Forms.Label
    Friend WithEvents ListViewComboBoxTeamMember As Global.CustomControls.ListViewComboBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListViewComboBoxReportTo As Global.CustomControls.ListViewComboBox
    Friend WithEvents LabelEmailAddress As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ListViewComboBoxRole As Global.CustomControls.ListViewComboBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
End Class
