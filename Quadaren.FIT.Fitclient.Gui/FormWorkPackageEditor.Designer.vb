<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWorkPackageEditor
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
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.LabelResponsible = New System.Windows.Forms.Label
        Me.ListViewComboBoxResponsible = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonApply = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCancel = New System.Windows.Forms.ToolStripButton
        Me.DateTimePickerDueDate = New System.Windows.Forms.DateTimePicker
        Me.TextBoxEstimatedTime = New System.Windows.Forms.TextBox
        Me.TextBoxWorkPackage = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelMain.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.LabelResponsible)
        Me.PanelMain.Controls.Add(Me.ListViewComboBoxResponsible)
        Me.PanelMain.Controls.Add(Me.ToolStrip1)
        Me.PanelMain.Controls.Add(Me.DateTimePickerDueDate)
        Me.PanelMain.Controls.Add(Me.TextBoxEstimatedTime)
        Me.PanelMain.Controls.Add(Me.TextBoxWorkPackage)
        Me.PanelMain.Controls.Add(Me.Label4)
        Me.PanelMain.Controls.Add(Me.Label3)
        Me.PanelMain.Controls.Add(Me.Label2)
        Me.PanelMain.Controls.Add(Me.Label1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(305, 139)
        Me.PanelMain.TabIndex = 0
        '
        'LabelResponsible
        '
        Me.LabelResponsible.AutoSize = True
        Me.LabelResponsible.Location = New System.Drawing.Point(197, 83)
        Me.LabelResponsible.Name = "LabelResponsible"
        Me.LabelResponsible.Size = New System.Drawing.Size(39, 13)
        Me.LabelResponsible.TabIndex = 10
        Me.LabelResponsible.Text = "Label5"
        '
        'ListViewComboBoxResponsible
        '
        Me.ListViewComboBoxResponsible.BackColor = System.Drawing.SystemColors.ControlLight
        '
        'ListViewComboBoxResponsible.ListView
        '
        Me.ListViewComboBoxResponsible.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxResponsible.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListViewComboBoxResponsible.ListView.FullRowSelect = True
        Me.ListViewComboBoxResponsible.ListView.GridLines = True
        Me.ListViewComboBoxResponsible.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxResponsible.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxResponsible.ListView.MultiSelect = False
        Me.ListViewComboBoxResponsible.ListView.Name = ""
        Me.ListViewComboBoxResponsible.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxResponsible.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxResponsible.ListView.TabIndex = 0
        Me.ListViewComboBoxResponsible.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxResponsible.ListView.VirtualMode = True
        Me.ListViewComboBoxResponsible.Location = New System.Drawing.Point(91, 79)
        Me.ListViewComboBoxResponsible.Name = "ListViewComboBoxResponsible"
        Me.ListViewComboBoxResponsible.Size = New System.Drawing.Size(100, 21)
        Me.ListViewComboBoxResponsible.TabIndex = 2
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
        Me.ToolStrip1.Size = New System.Drawing.Size(305, 25)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonApply
        '
        Me.ToolStripButtonApply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonApply.Image = Global.Quadaren.FIT.Fitclient.Gui.My.Resources.Resources.check2
        Me.ToolStripButtonApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonApply.Name = "ToolStripButtonApply"
        Me.ToolStripButtonApply.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonApply.Text = "Apply"
        '
        'ToolStripButtonCancel
        '
        Me.ToolStripButtonCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCancel.Image = Global.Quadaren.FIT.Fitclient.Gui.My.Resources.Resources.delete2
        Me.ToolStripButtonCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCancel.Name = "ToolStripButtonCancel"
        Me.ToolStripButtonCancel.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonCancel.Text = "Cancel"
        '
        'DateTimePickerDueDate
        '
        Me.DateTimePickerDueDate.Location = New System.Drawing.Point(91, 106)
        Me.DateTimePickerDueDate.Name = "DateTimePickerDueDate"
        Me.DateTimePickerDueDate.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePickerDueDate.TabIndex = 3
        '
        'TextBoxEstimatedTime
        '
        Me.TextBoxEstimatedTime.Location = New System.Drawing.Point(91, 54)
        Me.TextBoxEstimatedTime.Name = "TextBoxEstimatedTime"
        Me.TextBoxEstimatedTime.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxEstimatedTime.TabIndex = 1
        '
        'TextBoxWorkPackage
        '
        Me.TextBoxWorkPackage.Location = New System.Drawing.Point(91, 28)
        Me.TextBoxWorkPackage.Name = "TextBoxWorkPackage"
        Me.TextBoxWorkPackage.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxWorkPackage.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Due date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Responsible"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Estimated time"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Work package"
        '
        'FormWorkPackageEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(305, 139)
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "FormWorkPackageEditor"
        Me.Text = "FormTiming_WorkPackageEditor"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBoxEstimatedTime As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWorkPackage As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonApply As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListViewComboBoxResponsible As Global.CustomControls.ListViewComboBox
    Friend WithEvents LabelResponsible As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
