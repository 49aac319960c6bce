' Lets a user view and edit the first screen of a project proposal revision: name, description,
' category and sub-category, creator, auditor, sponsor, pusher, coordinator, budget and revision
' status. Each edit goes straight to PresenterFormProjectScreen1. Opening a dropdown asks the
' presenter for choices, and the presenter fills each ListViewComboBox's VirtualModeCache through
' the Clear/AddTo methods at the end of the class. The presenter then triggers a repaint through
' the Update* methods, and UpdateView copies a whole revision into the controls. Every handler
' catches its own exceptions and reports only the message in a message box, so no failure leaves
' the form.
Imports CustomControls
Imports System.Windows.Forms
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters
Public Class FormProjectScreen1
    Implements IViewProjectScreen1
    Implements IViewDescription

    ''' <summary>
    ''' Set once by the constructor and read through the private Presenter property; every handler
    ''' depends on it.
    ''' </summary>
    Dim m_Presenter As PresenterFormProjectScreen1
    ''' <summary>
    ''' Caption returned by GetText to whatever hosts this view.
    ''' </summary>
    Private Const SCREEN_NAME As String = "Screen 1"

    ''' <summary>
    ''' isAuditor is not used by the form itself; it is passed to the presenter.
    ''' </summary>
    Public Sub New(ByVal isAuditor As Boolean)
        InitializeComponent()

        ' Key presses are caught on each combo's inner ListView, not on the combo, so typing while
        ' a list is open jumps to a matching row. These handlers are wired here rather than with
        ' Handles because the inner ListView is not a field of the form.
        AddHandler ListViewComboBoxCategory.ListView.KeyPress, AddressOf ListViewComboBoxCategory_KeyPress
        AddHandler ListViewComboBoxSubCategory.ListView.KeyPress, AddressOf ListViewComboBoxSubCategory_KeyPress
        AddHandler ListViewComboBoxSponsor.ListView.KeyPress, AddressOf ListViewComboBoxSponsor_KeyPress
        AddHandler ListViewComboBoxPusher.ListView.KeyPress, AddressOf ListViewComboBoxPusher_KeyPress
        AddHandler ListViewComboBoxCoordinator.ListView.KeyPress, AddressOf ListViewComboBoxCoordinator_KeyPress
        AddHandler ListViewComboBoxRevisionStatus.ListView.KeyPress, AddressOf ListViewComboBoxRevisionStatus_KeyPress
        AddHandler ListViewComboBoxAuditor.ListView.KeyPress, AddressOf ListViewComboBoxAuditor_KeyPress

        ' The name labels start empty and are filled by a selection, UpdateCreator or UpdateView.
        LabelCoordinator.Text = Nothing
        LabelCreator.Text = Nothing
        LabelPusher.Text = Nothing
        LabelSponsor.Text = Nothing
        LabelAuditor.Text = Nothing
        ' The presenter is created last, after the controls exist and the key handlers are wired,
        ' and it receives this form as its view.
        Presenter = New PresenterFormProjectScreen1(Me, isAuditor)
    End Sub

    ''' <summary>
    ''' Sends the full text on every change, not only when the user finishes editing. UpdateView's
    ''' assignment to Text also raises this event, so loading a revision echoes the name back to the
    ''' presenter.
    ''' </summary>
    Private Sub TextBoxProjectName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxProjectName.TextChanged
        Try
            Presenter.UpdateProjectName(TextBoxProjectName.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub RichTextBoxDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxDescription.TextChanged
        Try
            Presenter.UpdateProjectDescription(RichTextBoxDescription.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Choices are loaded each time the list opens, so the list reflects the presenter's data at
    ''' that moment rather than at form creation.
    ''' </summary>
    Private Sub ListViewComboBoxAuditor_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxAuditor.DropDown
        Try
            ' BeginUpdate stops the list from redrawing while the presenter refills its cache
            ' through ClearListViewComboBoxAuditor and AddToListViewComboBoxAuditor.
            ListViewComboBoxAuditor.ListView.BeginUpdate()
            Presenter.RequestAllEmployeesForAuditor()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            ' This runs in Finally so that a failed request still ends the update; otherwise the
            ' list would stay frozen.
            ListViewComboBoxAuditor.ListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Expects the selected row to have at least two columns, with the display name in the second.
    ''' If nothing is selected or that column is missing, the exception is caught and its message is
    ''' shown.
    ''' </summary>
    Private Sub ListViewComboBoxAuditor_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxAuditor.SelectionChanged
        Try
            Dim item = ListViewComboBoxAuditor.SelectedListViewitem
            LabelAuditor.Text = item.SubItems(1).Text
            ' Only the combo's text, the employee id, is passed to the presenter for the auditor.
            ' The sponsor, pusher and coordinator handlers also pass the name label.
            Presenter.UpdateAuditor(ListViewComboBoxAuditor.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxAuditor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxAuditor)
    End Sub

    Private Sub ListViewComboBoxCategory_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxCategory.DropDown
        Try
            ListViewComboBoxCategory.ListView.BeginUpdate()
            Presenter.RequestAllCategories()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            ListViewComboBoxCategory.ListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a Category from the row: Tag holds the id and Text the description.
    ''' </summary>
    Private Sub ListViewComboBoxCategory_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxCategory.SelectionChanged
        Try
            Dim item = ListViewComboBoxCategory.SelectedListViewitem
            Dim selectedCategory As Category = New Category
            ' Convert.ToInt32 turns a Nothing Tag into 0. A Tag that is not numeric throws, and
            ' the message is shown.
            selectedCategory.Id = Convert.ToInt32(item.Tag)
            selectedCategory.Description = item.Text
            Presenter.UpdateCategory(selectedCategory)
            ' The category is stored before sub-categories are requested, so the presenter already
            ' has the new category when it refills the sub-category list.
            Presenter.RequestSubCategoryForSelectedCategory(selectedCategory.Id)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxCategory)
    End Sub

    Private Sub ListViewComboBoxSubCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxSubCategory)
    End Sub

    Private Sub ListViewComboBoxSubCategory_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxSubCategory.SelectionChanged
        Try
            Dim item = ListViewComboBoxSubCategory.SelectedListViewitem
            Dim selectedSubCategory As SubCategory = New SubCategory
            selectedSubCategory.Id = Convert.ToInt32(item.Tag)
            selectedSubCategory.Description = item.Text
            Presenter.UpdateSubCategory(selectedSubCategory)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A left click on an empty sub-category box is a second way to load sub-categories, since that
    ''' list has no DropDown handler of its own.
    ''' </summary>
    Private Sub ListViewComboBoxSubCategory_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewComboBoxSubCategory.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If ListViewComboBoxSubCategory.SelectedListViewitem Is Nothing Then
                Try
                    ' This path passes the category combo's text instead of an Integer id as the
                    ' selection handler does, so it relies on a presenter overload that accepts
                    ' text.
                    Presenter.RequestSubCategoryForSelectedCategory(ListViewComboBoxCategory.Text)
                Catch ex As Exception
                    ShowErrorMessage(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub ListViewComboBoxSponsor_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxSponsor.DropDown
        Try
            ListViewComboBoxSponsor.ListView.BeginUpdate()
            Presenter.RequestAllEmployeesForSponsor()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            ListViewComboBoxSponsor.ListView.EndUpdate()
        End Try
    End Sub

    Private Sub ListViewComboBoxSponsor_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxSponsor.SelectionChanged
        Try
            Dim item = ListViewComboBoxSponsor.SelectedListViewitem
            LabelSponsor.Text = item.SubItems(1).Text
            ' The name shown in the label is sent along with the id, so the presenter does not
            ' have to look the name up again.
            Presenter.UpdateSponsor(ListViewComboBoxSponsor.Text, LabelSponsor.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxSponsor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxSponsor)
    End Sub

    Private Sub ListViewComboBoxPusher_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxPusher.DropDown
        Try
            ListViewComboBoxPusher.ListView.BeginUpdate()
            Presenter.RequestAllEmployeesForPusher()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            ListViewComboBoxPusher.ListView.EndUpdate()
        End Try
    End Sub

    Private Sub ListViewComboBoxPusher_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxPusher.SelectionChanged
        Try
            Dim item = ListViewComboBoxPusher.SelectedListViewitem
            LabelPusher.Text = item.SubItems(1).Text
            Presenter.UpdatePusher(ListViewComboBoxPusher.Text, LabelPusher.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxPusher_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxPusher)
    End Sub

    Private Sub ListViewComboBoxCoordinator_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxCoordinator.DropDown
        Try
            ListViewComboBoxCoordinator.ListView.BeginUpdate()
            Presenter.RequestAllEmployeesForCoordinator()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            ListViewComboBoxCoordinator.ListView.EndUpdate()
        End Try
    End Sub

    Private Sub ListViewComboBoxCoordinator_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxCoordinator.SelectionChanged
        Try
            Dim item = ListViewComboBoxCoordinator.SelectedListViewitem
            LabelCoordinator.Text = item.SubItems(1).Text
            Presenter.UpdateCoordinator(ListViewComboBoxCoordinator.Text, LabelCoordinator.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxCoordinator_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxCoordinator)
    End Sub

    Private Sub ListViewComboBoxRevisionStatus_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxRevisionStatus.DropDown
        Try
            ListViewComboBoxRevisionStatus.ListView.BeginUpdate()
            Presenter.RequestAllRevisionStatuses()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
            ListViewComboBoxRevisionStatus.ListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Revision status rows follow the same convention as categories: Text is the status name and
    ''' Tag is its numeric id.
    ''' </summary>
    Private Sub ListViewComboBoxRevisionStatus_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxRevisionStatus.SelectionChanged
        Try
            Dim item = ListViewComboBoxRevisionStatus.SelectedListViewitem
            Presenter.UpdateCurrentRevisionStatus(item.Text, Convert.ToInt32(item.Tag))
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ListViewComboBoxRevisionStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxRevisionStatus)
    End Sub

    ''' <summary>
    ''' The budget goes to the presenter as raw text, so any parsing happens there. A rejected value
    ''' shows its message on each keystroke that changes the text.
    ''' </summary>
    Private Sub TextBoxBudget_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBudget.TextChanged
        Try
            Presenter.UpdateBudget(TextBoxBudget.Text)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared type-ahead for all seven combos, reached from the KeyPress handlers wired in the
    ''' constructor.
    ''' </summary>
    Private Sub ListViewComboBoxKeyPressed(ByVal listviewCombobox As ListViewComboBox)
        Try
            ' ListView.FindItemWithText matches the first row whose text begins with the search
            ' string, ignoring case. It starts from row 0 and, with True, also looks in sub-items.
            ' For example, "sm" could match a row whose id or name starts with "Sm".
            Dim startItem As ListViewItem = listviewCombobox.ListView.FindItemWithText(listviewCombobox.GetSearchString, True, 0)
            If startItem IsNot Nothing Then
                ' The match is selected and scrolled into view. If nothing matches, the selection
                ' is left unchanged.
                listviewCombobox.ListView.Items.Item(startItem.Index).Selected = True
                listviewCombobox.ListView.Items.Item(startItem.Index).EnsureVisible()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles ReadOnly on all ten input controls together. Labels are not affected. It is called
    ''' from UpdateView with the presenter's IsEditable.
    ''' </summary>
    Private Sub Editable(ByVal value As Boolean)
        TextBoxProjectName.ReadOnly = Not value
        RichTextBoxDescription.ReadOnly = Not value
        ListViewComboBoxCategory.ReadOnly = Not value
        ListViewComboBoxSubCategory.ReadOnly = Not value
        ListViewComboBoxAuditor.ReadOnly = Not value
        ListViewComboBoxSponsor.ReadOnly = Not value
        ListViewComboBoxPusher.ReadOnly = Not value
        ListViewComboBoxCoordinator.ReadOnly = Not value
        ListViewComboBoxRevisionStatus.ReadOnly = Not value
        TextBoxBudget.ReadOnly = Not value
    End Sub

    ''' <summary>
    ''' Single sink for every caught exception. Only the message is shown; the stack trace is
    ''' discarded.
    ''' </summary>
    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub

    Private Property Presenter() As PresenterFormProjectScreen1
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormProjectScreen1)
            m_Presenter = value
        End Set
    End Property

    ''' <summary>
    ''' The host takes this panel to show the screen's contents inside its own layout.
    ''' </summary>
    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return PanelFormProjectScreen1
    End Function

    ''' <summary>
    ''' This screen supplies no toolstrip.
    ''' </summary>
    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IChildView.GetToolstrip
        Return Nothing
    End Function

    ''' <summary>
    ''' A form must have SetTopLevel(False) before it can be placed inside another control, so the
    ''' host calls this to embed the screen.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        Me.SetTopLevel(value)
    End Sub


    ''' <summary>
    ''' Order matters: the form is shown first, then the presenter announces the view change and
    ''' asks for the current selection. Data arriving through UpdateView therefore lands on a form
    ''' that is already visible.
    ''' </summary>
    Public Sub ShowChild() Implements IChildView.ShowChild
        Try
            Me.Show()
            Presenter.SendChangedViewEvent()
            Presenter.RequestSelection()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IChildView.GetChildPanel
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the fixed caption, unlike GetName, which returns the control's Name.
    ''' </summary>
    Public Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function

    ''' <summary>
    ''' The presenter calls this after refilling the category cache. The control only needs
    ''' repainting to show the new rows.
    ''' </summary>
    Public Sub UpdateCatagory() Implements IViewProjectScreen1.UpdateCatagory
        Try
            UpdateListViewComboBox(Me.ListViewComboBoxCategory)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateSubCatagory() Implements IViewProjectScreen1.UpdateSubCatagory
        Try
            UpdateListViewComboBox(Me.ListViewComboBoxSubCategory)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The creator has no dropdown; its id and name are only displayed.
    ''' </summary>
    Public Sub UpdateCreator(ByVal creator As Creator) Implements IViewProjectScreen1.UpdateCreator
        Try
            LabelCreatorID.Text = creator.EmployeeId
            LabelCreator.Text = creator.ToString
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateAuditor() Implements IViewProjectScreen1.UpdateAuditor
        Try
            UpdateListViewComboBox(Me.ListViewComboBoxAuditor)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateSponsor() Implements IViewProjectScreen1.UpdateSponsor
        Try
            UpdateListViewComboBox(ListViewComboBoxSponsor)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdatePusher() Implements IViewProjectScreen1.UpdatePusher
        Try
            UpdateListViewComboBox(ListViewComboBoxPusher)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateCoordinator() Implements IViewProjectScreen1.UpdateCoordinator
        Try
            UpdateListViewComboBox(ListViewComboBoxCoordinator)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Sub UpdateRevisionStatus() Implements IViewProjectScreen1.UpdateRevisionStatus
        Try
            UpdateListViewComboBox(ListViewComboBoxRevisionStatus)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Invalidate only marks the combo for repaint, and the list then redraws from its
    ''' VirtualModeCache. No data is copied here.
    ''' </summary>
    Private Sub UpdateListViewComboBox(ByVal listViewComboBox As ListViewComboBox)
        Try
            listViewComboBox.Invalidate()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Copies one revision into every control, then applies editability. If any step throws, the
    ''' later assignments and the Editable call are skipped and the message is shown.
    ''' </summary>
    Public Sub UpdateView(ByVal project As ProjectProposalRevision) Implements IViewProjectScreen1.UpdateView
        Try
            ' Assigning Text raises the TextChanged handlers above for the name, description and
            ' budget, which send the same values back to the presenter.
            TextBoxProjectName.Text = project.Project.Name
            RichTextBoxDescription.Text = project.ProjectDescription
            ' Without a sub-category, the category and sub-category combos keep whatever text they
            ' already had.
            If project.SubCategory IsNot Nothing Then
                ListViewComboBoxCategory.Text = project.SubCategory.Category.Description
                ListViewComboBoxSubCategory.Text = project.SubCategory.Description
            End If
            LabelCreatorID.Text = project.Creator.EmployeeId
            LabelCreator.Text = project.Creator.ToString
            ' The auditor, like the creator, comes as an employee object. Sponsor, pusher and
            ' coordinator are stored on the revision as separate id and name values.
            ListViewComboBoxAuditor.Text = project.Auditor.EmployeeId
            LabelAuditor.Text = project.Auditor.ToString
            ListViewComboBoxSponsor.Text = project.SponsorId
            LabelSponsor.Text = project.SponsorName
            ListViewComboBoxPusher.Text = project.PusherId
            LabelPusher.Text = project.PusherName
            ListViewComboBoxCoordinator.Text = project.CoordinatorId
            LabelCoordinator.Text = project.CoordinatorName
            TextBoxBudget.Text = project.Budget
            ListViewComboBoxRevisionStatus.Text = project.RevisionInformation.RevisionStatus.Name
            ' The status id is kept in Tag, matching the Tag-as-id convention of the list rows.
            ListViewComboBoxRevisionStatus.Tag = project.RevisionInformation.RevisionStatus.Id
            LabelRevisionNumber.Text = project.RevisionInformation.RevisionNumber
            ' Runs after all fields are set, so the read-only state is decided by the presenter
            ' for the revision just loaded.
            Editable(Presenter.IsEditable)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form's control Name, as opposed to the display caption from GetText.
    ''' </summary>
    Public Function GetName() As String Implements IViewProjectScreen1.GetName
        Return Name
    End Function

    ''' <summary>
    ''' The Clear and AddTo methods below are how the presenter fills each dropdown's
    ''' VirtualModeCache. Rows added without a prior Clear are appended to the existing ones.
    ''' </summary>
    Public Sub ClearListViewComboBoxAuditor() Implements IViewProjectScreen1.ClearListViewComboBoxAuditor
        ListViewComboBoxAuditor.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxAuditor(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewProjectScreen1.AddToListViewComboBoxAuditor
        ListViewComboBoxAuditor.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub
    Public Sub ClearListViewComboBoxCategory() Implements IViewProjectScreen1.ClearListViewComboBoxCategory
        ListViewComboBoxCategory.ListView.VirtualModeCache.Clear()
    End Sub

    ''' <summary>
    ''' Category and revision status take one row per call, while the employee and sub-category
    ''' lists take a whole list of rows at once.
    ''' </summary>
    Public Sub AddToListViewComboBoxCategory(ByVal fourStateListViewItem As FourStateListViewItem) Implements IViewProjectScreen1.AddToListViewComboBoxCategory
        ListViewComboBoxCategory.ListView.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

    Public Sub ClearListViewComboBoxSubCategory() Implements IViewProjectScreen1.ClearListViewComboBoxSubCategory
        ListViewComboBoxSubCategory.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxSubCategory(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewProjectScreen1.AddToListViewComboBoxSubCategory
        ListViewComboBoxSubCategory.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub

    Public Sub ClearListViewComboBoxCoordinator() Implements IViewProjectScreen1.ClearListViewComboBoxCoordinator
        ListViewComboBoxCoordinator.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxCoordinator(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewProjectScreen1.AddToListViewComboBoxCoordinator
        ListViewComboBoxCoordinator.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub


    Public Sub ClearListViewComboBoxPusher() Implements IViewProjectScreen1.ClearListViewComboBoxPusher
        ListViewComboBoxPusher.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxPusher(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewProjectScreen1.AddToListViewComboBoxPusher
        ListViewComboBoxPusher.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub

    Public Sub ClearListViewComboBoxRevisionStatus() Implements IViewProjectScreen1.ClearListViewComboBoxRevisionStatus
        ListViewComboBoxRevisionStatus.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxRevisionStatus(ByVal fourStateListViewItem As FourStateListViewItem) Implements IViewProjectScreen1.AddToListViewComboBoxRevisionStatus
        ListViewComboBoxRevisionStatus.ListView.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

    Public Sub ClearListViewComboBoxSponsor() Implements IViewProjectScreen1.ClearListViewComboBoxSponsor
        ListViewComboBoxSponsor.ListView.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToListViewComboBoxSponsor(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of Global.CustomControls.FourStateListViewItem)) Implements IViewProjectScreen1.AddToListViewComboBoxSponsor
        ListViewComboBoxSponsor.ListView.VirtualModeCache.AddRange(fourStateListViewItems)
    End Sub

End Class
