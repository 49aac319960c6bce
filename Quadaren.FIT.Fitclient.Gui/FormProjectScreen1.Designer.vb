<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProjectScreen1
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
        Me.PanelFormProjectScreen1 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.LabelAuditor = New System.Windows.Forms.Label
        Me.ListViewComboBoxAuditor = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.LabelRevisionNumber = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ListViewComboBoxRevisionStatus = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.Label10 = New System.Windows.Forms.Label
        Me.LabelCreatorID = New System.Windows.Forms.Label
        Me.LabelCoordinator = New System.Windows.Forms.Label
        Me.LabelPusher = New System.Windows.Forms.Label
        Me.LabelSponsor = New System.Windows.Forms.Label
        Me.LabelCreator = New System.Windows.Forms.Label
        Me.ListViewComboBoxCoordinator = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ListViewComboBoxPusher = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ListViewComboBoxSponsor = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ListViewComboBoxSubCategory = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ListViewComboBoxCategory = New Global.CustomControls.ListViewComboBox
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.RichTextBoxDescription = New System.Windows.Forms.RichTextBox
        Me.TextBoxBudget = New System.Windows.Forms.TextBox
        Me.TextBoxProjectName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.PanelFormProjectScreen1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormProjectScreen1
        '
        Me.PanelFormProjectScreen1.AutoScroll = True
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label12)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelAuditor)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxAuditor)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelRevisionNumber)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label11)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxRevisionStatus)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label10)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelCreatorID)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelCoordinator)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelPusher)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelSponsor)
        Me.PanelFormProjectScreen1.Controls.Add(Me.LabelCreator)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxCoordinator)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxPusher)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxSponsor)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxSubCategory)
        Me.PanelFormProjectScreen1.Controls.Add(Me.ListViewComboBoxCategory)
        Me.PanelFormProjectScreen1.Controls.Add(Me.RichTextBoxDescription)
        Me.PanelFormProjectScreen1.Controls.Add(Me.TextBoxBudget)
        Me.PanelFormProjectScreen1.Controls.Add(Me.TextBoxProjectName)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label9)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label8)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label7)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label6)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label5)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label4)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label3)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label2)
        Me.PanelFormProjectScreen1.Controls.Add(Me.Label1)
        Me.PanelFormProjectScreen1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFormProjectScreen1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormProjectScreen1.Name = "PanelFormProjectScreen1"
        Me.PanelFormProjectScreen1.Size = New System.Drawing.Size(524, 472)
        Me.PanelFormProjectScreen1.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(31, 339)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Auditor"
        '
        'LabelAuditor
        '
        Me.LabelAuditor.AutoSize = True
        Me.LabelAuditor.Location = New System.Drawing.Point(200, 339)
        Me.LabelAuditor.Name = "LabelAuditor"
        Me.LabelAuditor.Size = New System.Drawing.Size(45, 13)
        Me.LabelAuditor.TabIndex = 35
        Me.LabelAuditor.Text = "Label12"
        '
        'ListViewComboBoxAuditor
        '
        Me.ListViewComboBoxAuditor.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxAuditor.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxAuditor.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11})
        Me.ListViewComboBoxAuditor.ListView.FullRowSelect = True
        Me.ListViewComboBoxAuditor.ListView.GridLines = True
        Me.ListViewComboBoxAuditor.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxAuditor.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxAuditor.ListView.MultiSelect = False
        Me.ListViewComboBoxAuditor.ListView.Name = ""
        Me.ListViewComboBoxAuditor.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxAuditor.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxAuditor.ListView.TabIndex = 0
        Me.ListViewComboBoxAuditor.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxAuditor.ListView.VirtualMode = True
        Me.ListViewComboBoxAuditor.Location = New System.Drawing.Point(73, 334)
        Me.ListViewComboBoxAuditor.Name = "ListViewComboBoxAuditor"
        Me.ListViewComboBoxAuditor.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxAuditor.TabIndex = 5
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "ID"
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Name"
        Me.ColumnHeader11.Width = 200
        '
        'LabelRevisionNumber
        '
        Me.LabelRevisionNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelRevisionNumber.Location = New System.Drawing.Point(264, 5)
        Me.LabelRevisionNumber.Name = "LabelRevisionNumber"
        Me.LabelRevisionNumber.Size = New System.Drawing.Size(50, 21)
        Me.LabelRevisionNumber.TabIndex = 10
        Me.LabelRevisionNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(210, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Revision"
        '
        'ListViewComboBoxRevisionStatus
        '
        Me.ListViewComboBoxRevisionStatus.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxRevisionStatus.DropDownWindowSize = New System.Drawing.Size(121, 60)
        Me.ListViewComboBoxRevisionStatus.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxRevisionStatus.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14})
        Me.ListViewComboBoxRevisionStatus.ListView.FullRowSelect = True
        Me.ListViewComboBoxRevisionStatus.ListView.GridLines = True
        Me.ListViewComboBoxRevisionStatus.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewComboBoxRevisionStatus.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxRevisionStatus.ListView.MultiSelect = False
        Me.ListViewComboBoxRevisionStatus.ListView.Name = ""
        Me.ListViewComboBoxRevisionStatus.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxRevisionStatus.ListView.Size = New System.Drawing.Size(121, 200)
        Me.ListViewComboBoxRevisionStatus.ListView.TabIndex = 0
        Me.ListViewComboBoxRevisionStatus.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxRevisionStatus.ListView.VirtualMode = True
        Me.ListViewComboBoxRevisionStatus.Location = New System.Drawing.Point(372, 5)
        Me.ListViewComboBoxRevisionStatus.Name = "ListViewComboBoxRevisionStatus"
        Me.ListViewComboBoxRevisionStatus.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxRevisionStatus.TabIndex = 11
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Name"
        Me.ColumnHeader14.Width = 121
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(329, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Status"
        '
        'LabelCreatorID
        '
        Me.LabelCreatorID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCreatorID.Location = New System.Drawing.Point(73, 308)
        Me.LabelCreatorID.Name = "LabelCreatorID"
        Me.LabelCreatorID.Size = New System.Drawing.Size(121, 21)
        Me.LabelCreatorID.TabIndex = 4
        Me.LabelCreatorID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCoordinator
        '
        Me.LabelCoordinator.AutoSize = True
        Me.LabelCoordinator.Location = New System.Drawing.Point(200, 419)
        Me.LabelCoordinator.Name = "LabelCoordinator"
        Me.LabelCoordinator.Size = New System.Drawing.Size(45, 13)
        Me.LabelCoordinator.TabIndex = 28
        Me.LabelCoordinator.Text = "Label13"
        '
        'LabelPusher
        '
        Me.LabelPusher.AutoSize = True
        Me.LabelPusher.Location = New System.Drawing.Point(200, 392)
        Me.LabelPusher.Name = "LabelPusher"
        Me.LabelPusher.Size = New System.Drawing.Size(45, 13)
        Me.LabelPusher.TabIndex = 27
        Me.LabelPusher.Text = "Label12"
        '
        'LabelSponsor
        '
        Me.LabelSponsor.AutoSize = True
        Me.LabelSponsor.Location = New System.Drawing.Point(200, 365)
        Me.LabelSponsor.Name = "LabelSponsor"
        Me.LabelSponsor.Size = New System.Drawing.Size(45, 13)
        Me.LabelSponsor.TabIndex = 26
        Me.LabelSponsor.Text = "Label11"
        '
        'LabelCreator
        '
        Me.LabelCreator.AutoSize = True
        Me.LabelCreator.Location = New System.Drawing.Point(200, 312)
        Me.LabelCreator.Name = "LabelCreator"
        Me.LabelCreator.Size = New System.Drawing.Size(45, 13)
        Me.LabelCreator.TabIndex = 25
        Me.LabelCreator.Text = "Label10"
        '
        'ListViewComboBoxCoordinator
        '
        Me.ListViewComboBoxCoordinator.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxCoordinator.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxCoordinator.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9})
        Me.ListViewComboBoxCoordinator.ListView.FullRowSelect = True
        Me.ListViewComboBoxCoordinator.ListView.GridLines = True
        Me.ListViewComboBoxCoordinator.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxCoordinator.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxCoordinator.ListView.MultiSelect = False
        Me.ListViewComboBoxCoordinator.ListView.Name = ""
        Me.ListViewComboBoxCoordinator.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxCoordinator.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxCoordinator.ListView.TabIndex = 0
        Me.ListViewComboBoxCoordinator.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxCoordinator.ListView.VirtualMode = True
        Me.ListViewComboBoxCoordinator.Location = New System.Drawing.Point(73, 415)
        Me.ListViewComboBoxCoordinator.Name = "ListViewComboBoxCoordinator"
        Me.ListViewComboBoxCoordinator.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxCoordinator.TabIndex = 8
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "ID"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Name"
        Me.ColumnHeader9.Width = 200
        '
        'ListViewComboBoxPusher
        '
        Me.ListViewComboBoxPusher.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxPusher.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxPusher.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7})
        Me.ListViewComboBoxPusher.ListView.FullRowSelect = True
        Me.ListViewComboBoxPusher.ListView.GridLines = True
        Me.ListViewComboBoxPusher.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxPusher.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxPusher.ListView.MultiSelect = False
        Me.ListViewComboBoxPusher.ListView.Name = ""
        Me.ListViewComboBoxPusher.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxPusher.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxPusher.ListView.TabIndex = 0
        Me.ListViewComboBoxPusher.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxPusher.ListView.VirtualMode = True
        Me.ListViewComboBoxPusher.Location = New System.Drawing.Point(73, 388)
        Me.ListViewComboBoxPusher.Name = "ListViewComboBoxPusher"
        Me.ListViewComboBoxPusher.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxPusher.TabIndex = 7
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "ID"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Name"
        Me.ColumnHeader7.Width = 200
        '
        'ListViewComboBoxSponsor
        '
        Me.ListViewComboBoxSponsor.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxSponsor.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxSponsor.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListViewComboBoxSponsor.ListView.FullRowSelect = True
        Me.ListViewComboBoxSponsor.ListView.GridLines = True
        Me.ListViewComboBoxSponsor.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewComboBoxSponsor.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxSponsor.ListView.MultiSelect = False
        Me.ListViewComboBoxSponsor.ListView.Name = ""
        Me.ListViewComboBoxSponsor.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxSponsor.ListView.Size = New System.Drawing.Size(300, 200)
        Me.ListViewComboBoxSponsor.ListView.TabIndex = 0
        Me.ListViewComboBoxSponsor.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxSponsor.ListView.VirtualMode = True
        Me.ListViewComboBoxSponsor.Location = New System.Drawing.Point(73, 361)
        Me.ListViewComboBoxSponsor.Name = "ListViewComboBoxSponsor"
        Me.ListViewComboBoxSponsor.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxSponsor.TabIndex = 6
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ID"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Name"
        Me.ColumnHeader5.Width = 200
        '
        'ListViewComboBoxSubCategory
        '
        Me.ListViewComboBoxSubCategory.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxSubCategory.DropDownWindowSize = New System.Drawing.Size(121, 200)
        Me.ListViewComboBoxSubCategory.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxSubCategory.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13})
        Me.ListViewComboBoxSubCategory.ListView.FullRowSelect = True
        Me.ListViewComboBoxSubCategory.ListView.GridLines = True
        Me.ListViewComboBoxSubCategory.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewComboBoxSubCategory.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxSubCategory.ListView.MultiSelect = False
        Me.ListViewComboBoxSubCategory.ListView.Name = ""
        Me.ListViewComboBoxSubCategory.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxSubCategory.ListView.Size = New System.Drawing.Size(121, 200)
        Me.ListViewComboBoxSubCategory.ListView.TabIndex = 0
        Me.ListViewComboBoxSubCategory.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxSubCategory.ListView.VirtualMode = True
        Me.ListViewComboBoxSubCategory.Location = New System.Drawing.Point(73, 281)
        Me.ListViewComboBoxSubCategory.Name = "ListViewComboBoxSubCategory"
        Me.ListViewComboBoxSubCategory.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxSubCategory.TabIndex = 3
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Description"
        Me.ColumnHeader13.Width = 115
        '
        'ListViewComboBoxCategory
        '
        Me.ListViewComboBoxCategory.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewComboBoxCategory.DropDownWindowSize = New System.Drawing.Size(121, 200)
        Me.ListViewComboBoxCategory.ListView.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewComboBoxCategory.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12})
        Me.ListViewComboBoxCategory.ListView.FullRowSelect = True
        Me.ListViewComboBoxCategory.ListView.GridLines = True
        Me.ListViewComboBoxCategory.ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewComboBoxCategory.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListViewComboBoxCategory.ListView.MultiSelect = False
        Me.ListViewComboBoxCategory.ListView.Name = ""
        Me.ListViewComboBoxCategory.ListView.SelectSmallImageList = Global.CustomControls.ExtendedListView.SelectedSmallImageList.SmallImageList
        Me.ListViewComboBoxCategory.ListView.Size = New System.Drawing.Size(121, 200)
        Me.ListViewComboBoxCategory.ListView.TabIndex = 0
        Me.ListViewComboBoxCategory.ListView.View = System.Windows.Forms.View.Details
        Me.ListViewComboBoxCategory.ListView.VirtualMode = True
        Me.ListViewComboBoxCategory.Location = New System.Drawing.Point(73, 254)
        Me.ListViewComboBoxCategory.Name = "ListViewComboBoxCategory"
        Me.ListViewComboBoxCategory.Size = New System.Drawing.Size(121, 21)
        Me.ListViewComboBoxCategory.TabIndex = 2
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Description"
        Me.ColumnHeader12.Width = 115
        '
        'RichTextBoxDescription
        '
        Me.RichTextBoxDescription.Location = New System.Drawing.Point(73, 32)
        Me.RichTextBoxDescription.Name = "RichTextBoxDescription"
        Me.RichTextBoxDescription.Size = New System.Drawing.Size(439, 216)
        Me.RichTextBoxDescription.TabIndex = 1
        Me.RichTextBoxDescription.Text = ""
        '
        'TextBoxBudget
        '
        Me.TextBoxBudget.Location = New System.Drawing.Point(73, 442)
        Me.TextBoxBudget.Name = "TextBoxBudget"
        Me.TextBoxBudget.Size = New System.Drawing.Size(121, 20)
        Me.TextBoxBudget.TabIndex = 9
        '
        'TextBoxProjectName
        '
        Me.TextBoxProjectName.Location = New System.Drawing.Point(73, 6)
        Me.TextBoxProjectName.Name = "TextBoxProjectName"
        Me.TextBoxProjectName.Size = New System.Drawing.Size(121, 20)
        Me.TextBoxProjectName.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(30, 445)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Budget"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 419)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Coördinator"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 392)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Pusher"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 365)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Sponsor"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Creator"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 286)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "SubCategory"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 258)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Category"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project name"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ID"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Category"
        '
        'FormProjectScreen1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 472)
        Me.Controls.Add(Me.PanelFormProjectScreen1)
        Me.Name = "FormProjectScreen1"
        Me.Text = "FormProjectScreen1"
        Me.PanelFormProjectScreen1.ResumeLayout(False)
        Me.PanelFormProjectScreen1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormProjectScreen1 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxBudget As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxProjectName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RichTextBoxDescription As System.Windows.Forms.RichTextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListViewComboBoxSubCategory As Global.CustomControls.ListViewComboBox
    Friend WithEvents ListViewComboBoxCategory As Global.CustomControls.ListViewComboBox
    Friend WithEvents ListViewComboBoxCoordinator As Global.CustomControls.ListViewComboBox
    Friend WithEvents ListViewComboBoxPusher As Global.CustomControls.ListViewComboBox
    Friend WithEvents ListViewComboBoxSponsor As Global.CustomControls.ListViewComboBox
    Friend WithEvents LabelCoordinator As System.Windows.Forms.Label
    Friend WithEvents LabelPusher As System.Windows.Forms.Label
    Friend WithEvents LabelSponsor As System.Windows.Forms.Label
    Friend WithEvents LabelCreator As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelCreatorID As System.Windows.Forms.Label
    Friend WithEvents LabelRevisionNumber As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ListViewComboBoxRevisionStatus As Global.CustomControls.ListViewComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabelAuditor As System.Windows.Forms.Label
    Friend WithEvents ListViewComboBoxAuditor As Global.CustomControls.ListViewComboBox
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
End Class
