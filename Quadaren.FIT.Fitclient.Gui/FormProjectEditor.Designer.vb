<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectEditor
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
        Me.PanelChild = New System.Windows.Forms.Panel
        Me.PanelHeader = New System.Windows.Forms.Panel
        Me.TextBoxDescription = New System.Windows.Forms.TextBox
        Me.LabelCurrentPage = New System.Windows.Forms.Label
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonPrevious = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton
        Me.PanelMain.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelChild)
        Me.PanelMain.Controls.Add(Me.PanelHeader)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 25)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(560, 440)
        Me.PanelMain.TabIndex = 0
        '
        'PanelChild
        '
        Me.PanelChild.AutoScroll = True
        Me.PanelChild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelChild.Location = New System.Drawing.Point(0, 60)
        Me.PanelChild.Name = "PanelChild"
        Me.PanelChild.Size = New System.Drawing.Size(560, 380)
        Me.PanelChild.TabIndex = 1
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.TextBoxDescription)
        Me.PanelHeader.Controls.Add(Me.LabelCurrentPage)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(560, 60)
        Me.PanelHeader.TabIndex = 0
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDescription.Location = New System.Drawing.Point(60, 4)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.ReadOnly = True
        Me.TextBoxDescription.Size = New System.Drawing.Size(496, 52)
        Me.TextBoxDescription.TabIndex = 1
        '
        'LabelCurrentPage
        '
        Me.LabelCurrentPage.AutoSize = True
        Me.LabelCurrentPage.Location = New System.Drawing.Point(8, 8)
        Me.LabelCurrentPage.Name = "LabelCurrentPage"
        Me.LabelCurrentPage.Size = New System.Drawing.Size(24, 13)
        Me.LabelCurrentPage.TabIndex = 0
        Me.LabelCurrentPage.Text = "0\0"
        '
        'ToolStripMain
        '
        Me.ToolStripMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonPrevious, Me.ToolStripButtonNext, Me.ToolStripButtonSave, Me.ToolStripButtonCancel, Me.ToolStripButtonClose})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(560, 25)
        Me.ToolStripMain.TabIndex = 1
        Me.ToolStripMain.Text = "ToolStripMain"
        '
        'ToolStripButtonPrevious
        '
        Me.ToolStripButtonPrevious.Name = "ToolStripButtonPrevious"
        Me.ToolStripButtonPrevious.Text = "Previous"
        '
        'ToolStripButtonNext
        '
        Me.ToolStripButtonNext.Name = "ToolStripButtonNext"
        Me.ToolStripButtonNext.Text = "Next"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.Image = My.Resources.Resources.disk_blue_ok
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Text = "Save"
        '
        'ToolStripButtonCancel
        '
        Me.ToolStripButtonCancel.Image = My.Resources.Resources.delete2
        Me.ToolStripButtonCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCancel.Name = "ToolStripButtonCancel"
        Me.ToolStripButtonCancel.Text = "Cancel"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Text = "Close"
        '
        'FormProjectEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 465)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Name = "FormProjectEditor"
        Me.Text = "FormProjectEditor"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelChild As System.Windows.Forms.Panel
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents LabelCurrentPage As System.Windows.Forms.Label
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
End Class
