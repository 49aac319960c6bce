<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectScreenAuditor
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxAuditorDescription = New System.Windows.Forms.TextBox
        Me.ListViewComboBoxAuditorRevisionStatus = New Global.CustomControls.ListViewComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.Label2)
        Me.PanelMain.Controls.Add(Me.TextBoxAuditorDescription)
        Me.PanelMain.Controls.Add(Me.ListViewComboBoxAuditorRevisionStatus)
        Me.PanelMain.Controls.Add(Me.Label1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(437, 242)
        Me.PanelMain.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Description"
        '
        'TextBoxAuditorDescription
        '
        Me.TextBoxAuditorDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxAuditorDescription.Location = New System.Drawing.Point(84, 39)
        Me.TextBoxAuditorDescription.Multiline = True
        Me.TextBoxAuditorDescription.Name = "TextBoxAuditorDescription"
        Me.TextBoxAuditorDescription.Size = New System.Drawing.Size(348, 197)
        Me.TextBoxAuditorDescription.TabIndex = 1
        '
        'ListViewComboBoxAuditorRevisionStatus
        '
        Me.ListViewComboBoxAuditorRevisionStatus.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ListViewComboBoxAuditorRevisionStatus.DropDownWindowSize = New System.Drawing.Size(121, 60)
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.FullRowSelect = True
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.GridLines = True
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.MultiSelect = False
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.Name = ""
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.TabIndex = 0
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.View = System.Windows.Forms.View.List
        Me.ListViewComboBoxAuditorRevisionStatus.ListView.VirtualMode = True
        Me.ListViewComboBoxAuditorRevisionStatus.Location = New System.Drawing.Point(84, 12)
        Me.ListViewComboBoxAuditorRevisionStatus.Name = "ListViewComboBoxAuditorRevisionStatus"
        Me.ListViewComboBoxAuditorRevisionStatus.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxAuditorRevisionStatus.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Status"
        '
        'FormProjectScreenAuditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 242)
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "FormProjectScreenAuditor"
        Me.Text = "FormProjectScreenAuditorvb"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAuditorDescription As System.Windows.Forms.TextBox
    Friend WithEvents ListViewComboBoxAuditorRevisionStatus As Global.CustomControls.ListViewComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
