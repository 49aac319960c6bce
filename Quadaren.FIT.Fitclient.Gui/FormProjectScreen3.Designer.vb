<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectScreen3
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
        Me.PanelFormProjectScreen3 = New System.Windows.Forms.Panel
        Me.TabControl1 = New Global.CustomControls.ExtendedTabControl
        Me.TabPage1 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxObjectifs = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage2 = New Global.CustomControls.ExtendedTabPage
        Me.TabControl2 = New Global.CustomControls.ExtendedTabControl
        Me.TabPage3 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxCost = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage4 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxBenefits = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage5 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxAlignations = New Global.CustomControls.ExtendedRichTextBox
        Me.PanelFormProjectScreen3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.Items.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.Items.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.Items.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.Items.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.Items.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormProjectScreen3
        '
        Me.PanelFormProjectScreen3.AutoScroll = True
        Me.PanelFormProjectScreen3.Controls.Add(Me.TabControl1)
        Me.PanelFormProjectScreen3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormProjectScreen3.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormProjectScreen3.Name = "PanelFormProjectScreen3"
        Me.PanelFormProjectScreen3.Size = New System.Drawing.Size(516, 228)
        Me.PanelFormProjectScreen3.TabIndex = 0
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
        Me.TabControl1.Size = New System.Drawing.Size(516, 228)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Items.Controls.Add(Me.ExtendedRichTextBoxObjectifs)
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
        Me.TabPage1.Text = "Objectifs"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxObjectifs
        '
        Me.ExtendedRichTextBoxObjectifs.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxObjectifs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxObjectifs.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxObjectifs.Name = "ExtendedRichTextBoxObjectifs"
        Me.ExtendedRichTextBoxObjectifs.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxObjectifs.TabIndex = 0
        Me.ExtendedRichTextBoxObjectifs.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Items.Controls.Add(Me.TabControl2)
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
        Me.TabPage2.Text = "Cost vs Objectifs"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(502, 196)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Items.Controls.Add(Me.ExtendedRichTextBoxCost)
        Me.TabPage3.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage3.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage3.Items.Name = ""
        Me.TabPage3.Items.Size = New System.Drawing.Size(488, 164)
        Me.TabPage3.Items.TabIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(494, 170)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Cost"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxCost
        '
        Me.ExtendedRichTextBoxCost.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxCost.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxCost.Name = "ExtendedRichTextBoxCost"
        Me.ExtendedRichTextBoxCost.Size = New System.Drawing.Size(488, 164)
        Me.ExtendedRichTextBoxCost.TabIndex = 0
        Me.ExtendedRichTextBoxCost.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.Items.Controls.Add(Me.ExtendedRichTextBoxBenefits)
        Me.TabPage4.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage4.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage4.Items.Name = ""
        Me.TabPage4.Items.Size = New System.Drawing.Size(488, 164)
        Me.TabPage4.Items.TabIndex = 0
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(494, 170)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Benefits"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxBenefits
        '
        Me.ExtendedRichTextBoxBenefits.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxBenefits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxBenefits.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxBenefits.Name = "ExtendedRichTextBoxBenefits"
        Me.ExtendedRichTextBoxBenefits.Size = New System.Drawing.Size(488, 164)
        Me.ExtendedRichTextBoxBenefits.TabIndex = 0
        Me.ExtendedRichTextBoxBenefits.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Items.Controls.Add(Me.ExtendedRichTextBoxAlignations)
        Me.TabPage5.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage5.Items.Location = New System.Drawing.Point(0, 0)
        Me.TabPage5.Items.Name = ""
        Me.TabPage5.Items.Size = New System.Drawing.Size(494, 170)
        Me.TabPage5.Items.TabIndex = 0
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(494, 170)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Alignations"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxAlignations
        '
        Me.ExtendedRichTextBoxAlignations.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxAlignations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxAlignations.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxAlignations.Name = "ExtendedRichTextBoxAlignations"
        Me.ExtendedRichTextBoxAlignations.Size = New System.Drawing.Size(494, 170)
        Me.ExtendedRichTextBoxAlignations.TabIndex = 0
        Me.ExtendedRichTextBoxAlignations.Text = ""
        '
        'FormProjectScreen3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 228)
        Me.Controls.Add(Me.PanelFormProjectScreen3)
        Me.Name = "FormProjectScreen3"
        Me.Text = "FormProjectScreen3"
        Me.PanelFormProjectScreen3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.Items.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.Items.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.Items.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.Items.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.Items.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormProjectScreen3 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As Global.CustomControls.ExtendedTabControl
    Friend WithEvents TabPage1 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage2 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabControl2 As Global.CustomControls.ExtendedTabControl
    Friend WithEvents TabPage3 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage4 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage5 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents ExtendedRichTextBoxObjectifs As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxAlignations As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxCost As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxBenefits As Global.CustomControls.ExtendedRichTextBox
End Class
