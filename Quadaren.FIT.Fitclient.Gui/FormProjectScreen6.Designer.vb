<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectScreen6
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
        Me.WebBrowserPreview = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonShowPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonShowChanges = New System.Windows.Forms.ToolStripButton()
        Me.PanelMain.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.WebBrowserPreview)
        Me.PanelMain.Controls.Add(Me.ToolStrip1)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(516, 228)
        Me.PanelMain.TabIndex = 0
        '
        'WebBrowserPreview
        '
        Me.WebBrowserPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserPreview.Location = New System.Drawing.Point(0, 25)
        Me.WebBrowserPreview.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserPreview.Name = "WebBrowserPreview"
        Me.WebBrowserPreview.Size = New System.Drawing.Size(516, 203)
        Me.WebBrowserPreview.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonShowPreview, Me.ToolStripButtonSave, Me.ToolStripSeparator1, Me.ToolStripButtonShowChanges})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(516, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStripMain"
        '
        'ToolStripButtonShowPreview
        '
        Me.ToolStripButtonShowPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowPreview.Image = My.Resources.Resources.Icon_12
        Me.ToolStripButtonShowPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonShowPreview.Name = "ToolStripButtonShowPreview"
        Me.ToolStripButtonShowPreview.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonShowPreview.Text = "Show preview"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSave.Image = My.Resources.Resources.Word
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonShowChanges
        '
        Me.ToolStripButtonShowChanges.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonShowChanges.Image = My.Resources.Resources.documents
        Me.ToolStripButtonShowChanges.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonShowChanges.Name = "ToolStripButtonShowChanges"
        Me.ToolStripButtonShowChanges.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonShowChanges.Text = "Show changes"
        '
        'FormProjectScreen6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 228)
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "FormProjectScreen6"
        Me.Text = "FormProjectScreen6"
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents WebBrowserPreview As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonShowChanges As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonShowPreview As System.Windows.Forms.ToolStripButton
End Class
