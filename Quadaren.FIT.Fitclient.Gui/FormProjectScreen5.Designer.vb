<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectScreen5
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
        Me.PanelFormProjectScreen5 = New System.Windows.Forms.Panel
        Me.TabControl1 = New Global.CustomControls.ExtendedTabControl
        Me.TabPage1 = New Global.CustomControls.ExtendedTabPage
        Me.TabPage2 = New Global.CustomControls.ExtendedTabPage
        Me.TabPage3 = New Global.CustomControls.ExtendedTabPage
        Me.TabPage4 = New Global.CustomControls.ExtendedTabPage
        Me.TabPage5 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxPreconditions = New Global.CustomControls.ExtendedRichTextBox
        Me.ExtendedRichTextBoxConstraints = New Global.CustomControls.ExtendedRichTextBox
        Me.ExtendedRichTextBoxDependencies = New Global.CustomControls.ExtendedRichTextBox
        Me.ExtendedRichTextBoxRisk = New Global.CustomControls.ExtendedRichTextBox
        Me.ExtendedRichTextBoxSupport = New Global.CustomControls.ExtendedRichTextBox
        Me.PanelFormProjectScreen5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.Items.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.Items.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.Items.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.Items.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.Items.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormProjectScreen5
        '
        Me.PanelFormProjectScreen5.AutoScroll = True
        Me.PanelFormProjectScreen5.Controls.Add(Me.TabControl1)
        Me.PanelFormProjectScreen5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormProjectScreen5.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormProjectScreen5.Name = "PanelFormProjectScreen5"
        Me.PanelFormProjectScreen5.Size = New System.Drawing.Size(516, 228)
        Me.PanelFormProjectScreen5.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(516, 228)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Items.Controls.Add(Me.ExtendedRichTextBoxPreconditions)
        Me.TabPage1.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage1.Items.Name = ""
        Me.TabPage1.Items.Size = New System.Drawing.Size(502, 196)
        Me.TabPage1.Items.TabIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(508, 202)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Precondition(s)"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Items.Controls.Add(Me.ExtendedRichTextBoxConstraints)
        Me.TabPage2.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage2.Items.Name = ""
        Me.TabPage2.Items.Size = New System.Drawing.Size(502, 196)
        Me.TabPage2.Items.TabIndex = 0
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(508, 202)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Constraints"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Items.Controls.Add(Me.ExtendedRichTextBoxDependencies)
        Me.TabPage3.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage3.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage3.Items.Name = ""
        Me.TabPage3.Items.Size = New System.Drawing.Size(502, 196)
        Me.TabPage3.Items.TabIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(508, 202)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dependencies"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Items.Controls.Add(Me.ExtendedRichTextBoxRisk)
        Me.TabPage4.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage4.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage4.Items.Name = ""
        Me.TabPage4.Items.Size = New System.Drawing.Size(502, 196)
        Me.TabPage4.Items.TabIndex = 0
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(508, 202)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Risk"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Items.Controls.Add(Me.ExtendedRichTextBoxSupport)
        Me.TabPage5.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage5.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage5.Items.Name = ""
        Me.TabPage5.Items.Size = New System.Drawing.Size(502, 196)
        Me.TabPage5.Items.TabIndex = 0
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(508, 202)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Support"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxPreconditions
        '
        Me.ExtendedRichTextBoxPreconditions.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxPreconditions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxPreconditions.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxPreconditions.Name = "ExtendedRichTextBoxPreconditions"
        Me.ExtendedRichTextBoxPreconditions.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxPreconditions.TabIndex = 0
        Me.ExtendedRichTextBoxPreconditions.Text = ""
        '
        'ExtendedRichTextBoxConstraints
        '
        Me.ExtendedRichTextBoxConstraints.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxConstraints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxConstraints.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxConstraints.Name = "ExtendedRichTextBoxConstraints"
        Me.ExtendedRichTextBoxConstraints.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxConstraints.TabIndex = 0
        Me.ExtendedRichTextBoxConstraints.Text = ""
        '
        'ExtendedRichTextBoxDependencies
        '
        Me.ExtendedRichTextBoxDependencies.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxDependencies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxDependencies.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxDependencies.Name = "ExtendedRichTextBoxDependencies"
        Me.ExtendedRichTextBoxDependencies.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxDependencies.TabIndex = 0
        Me.ExtendedRichTextBoxDependencies.Text = ""
        '
        'ExtendedRichTextBoxRisk
        '
        Me.ExtendedRichTextBoxRisk.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxRisk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxRisk.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxRisk.Name = "ExtendedRichTextBoxRisk"
        Me.ExtendedRichTextBoxRisk.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxRisk.TabIndex = 0
        Me.ExtendedRichTextBoxRisk.Text = ""
        '
        'ExtendedRichTextBoxSupport
        '
        Me.ExtendedRichTextBoxSupport.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxSupport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxSupport.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxSupport.Name = "ExtendedRichTextBoxSupport"
        Me.ExtendedRichTextBoxSupport.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxSupport.TabIndex = 0
        Me.ExtendedRichTextBoxSupport.Text = ""
        '
        'FormProjectScreen5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 228)
        Me.Controls.Add(Me.PanelFormProjectScreen5)
        Me.Name = "FormProjectScreen5"
        Me.Text = "FormProjectScreen5"
        Me.PanelFormProjectScreen5.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.Items.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.Items.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.Items.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.Items.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.Items.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormProjectScreen5 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As Global.CustomControls.ExtendedTabControl
    Friend WithEvents TabPage1 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage2 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage3 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage4 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage5 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents ExtendedRichTextBoxPreconditions As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxConstraints As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxDependencies As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxRisk As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxSupport As Global.CustomControls.ExtendedRichTextBox

End Class
