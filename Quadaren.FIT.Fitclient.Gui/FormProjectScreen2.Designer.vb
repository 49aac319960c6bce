<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectScreen2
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
        Me.PanelFormProjectScreen2 = New System.Windows.Forms.Panel
        Me.TabControl1 = New Global.CustomControls.ExtendedTabControl
        Me.TabPage1 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxWhy = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage2 = New Global.CustomControls.ExtendedTabPage
        Me.TabControl2 = New Global.CustomControls.ExtendedTabControl
        Me.TabPage3 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxInclude = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage4 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxExclude = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage5 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxAsIs = New Global.CustomControls.ExtendedRichTextBox
        Me.TabPage6 = New Global.CustomControls.ExtendedTabPage
        Me.ExtendedRichTextBoxToBe = New Global.CustomControls.ExtendedRichTextBox
        Me.PanelFormProjectScreen2.SuspendLayout()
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
        Me.TabPage6.Items.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormProjectScreen2
        '
        Me.PanelFormProjectScreen2.AutoScroll = True
        Me.PanelFormProjectScreen2.Controls.Add(Me.TabControl1)
        Me.PanelFormProjectScreen2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormProjectScreen2.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormProjectScreen2.Name = "PanelFormProjectScreen2"
        Me.PanelFormProjectScreen2.Size = New System.Drawing.Size(516, 228)
        Me.PanelFormProjectScreen2.TabIndex = 0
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
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Items.Controls.Add(Me.ExtendedRichTextBoxWhy)
        Me.TabPage1.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage1.Items.Name = ""
        Me.TabPage1.Items.Size = New System.Drawing.Size(502, 196)
        Me.TabPage1.Items.TabIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(508, 202)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Why"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxWhy
        '
        Me.ExtendedRichTextBoxWhy.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxWhy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxWhy.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxWhy.Name = "ExtendedRichTextBoxWhy"
        Me.ExtendedRichTextBoxWhy.Size = New System.Drawing.Size(502, 196)
        Me.ExtendedRichTextBoxWhy.TabIndex = 0
        Me.ExtendedRichTextBoxWhy.Text = ""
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
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(508, 202)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "What"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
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
        Me.TabPage3.Items.Controls.Add(Me.ExtendedRichTextBoxInclude)
        Me.TabPage3.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage3.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage3.Items.Name = ""
        Me.TabPage3.Items.Size = New System.Drawing.Size(488, 164)
        Me.TabPage3.Items.TabIndex = 0
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(494, 170)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Include"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxInclude
        '
        Me.ExtendedRichTextBoxInclude.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxInclude.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxInclude.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxInclude.Name = "ExtendedRichTextBoxInclude"
        Me.ExtendedRichTextBoxInclude.Size = New System.Drawing.Size(488, 164)
        Me.ExtendedRichTextBoxInclude.TabIndex = 0
        Me.ExtendedRichTextBoxInclude.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.Items.Controls.Add(Me.ExtendedRichTextBoxExclude)
        Me.TabPage4.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage4.Items.Location = New System.Drawing.Point(3, 3)
        Me.TabPage4.Items.Name = ""
        Me.TabPage4.Items.Size = New System.Drawing.Size(488, 164)
        Me.TabPage4.Items.TabIndex = 0
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(494, 170)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Exclude"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxExclude
        '
        Me.ExtendedRichTextBoxExclude.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxExclude.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxExclude.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxExclude.Name = "ExtendedRichTextBoxExclude"
        Me.ExtendedRichTextBoxExclude.Size = New System.Drawing.Size(488, 164)
        Me.ExtendedRichTextBoxExclude.TabIndex = 0
        Me.ExtendedRichTextBoxExclude.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Items.Controls.Add(Me.ExtendedRichTextBoxAsIs)
        Me.TabPage5.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage5.Items.Location = New System.Drawing.Point(0, 0)
        Me.TabPage5.Items.Name = ""
        Me.TabPage5.Items.Size = New System.Drawing.Size(494, 170)
        Me.TabPage5.Items.TabIndex = 0
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(494, 170)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "AS-IS"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxAsIs
        '
        Me.ExtendedRichTextBoxAsIs.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxAsIs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxAsIs.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxAsIs.Name = "ExtendedRichTextBoxAsIs"
        Me.ExtendedRichTextBoxAsIs.Size = New System.Drawing.Size(494, 170)
        Me.ExtendedRichTextBoxAsIs.TabIndex = 0
        Me.ExtendedRichTextBoxAsIs.Text = ""
        '
        'TabPage6
        '
        Me.TabPage6.Items.Controls.Add(Me.ExtendedRichTextBoxToBe)
        Me.TabPage6.Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage6.Items.Location = New System.Drawing.Point(0, 0)
        Me.TabPage6.Items.Name = ""
        Me.TabPage6.Items.Size = New System.Drawing.Size(494, 170)
        Me.TabPage6.Items.TabIndex = 0
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(494, 170)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "TO-BE"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'ExtendedRichTextBoxToBe
        '
        Me.ExtendedRichTextBoxToBe.BackColor = System.Drawing.SystemColors.Window
        Me.ExtendedRichTextBoxToBe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedRichTextBoxToBe.Location = New System.Drawing.Point(0, 0)
        Me.ExtendedRichTextBoxToBe.Name = "ExtendedRichTextBoxToBe"
        Me.ExtendedRichTextBoxToBe.Size = New System.Drawing.Size(494, 170)
        Me.ExtendedRichTextBoxToBe.TabIndex = 0
        Me.ExtendedRichTextBoxToBe.Text = ""
        '
        'FormProjectScreen2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 228)
        Me.Controls.Add(Me.PanelFormProjectScreen2)
        Me.Name = "FormProjectScreen2"
        Me.Text = "FormProjectScreen2"
        Me.PanelFormProjectScreen2.ResumeLayout(False)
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
        Me.TabPage6.Items.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormProjectScreen2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As Global.CustomControls.ExtendedTabControl
    Friend WithEvents TabPage1 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage2 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabControl2 As Global.CustomControls.ExtendedTabControl
    Friend WithEvents TabPage3 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage4 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage5 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents TabPage6 As Global.CustomControls.ExtendedTabPage
    Friend WithEvents ExtendedRichTextBoxWhy As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxInclude As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxExclude As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxAsIs As Global.CustomControls.ExtendedRichTextBox
    Friend WithEvents ExtendedRichTextBoxToBe As Global.CustomControls.ExtendedRichTextBox
End Class
