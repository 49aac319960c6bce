Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters

''' <summary>
''' From where the edition of a workpackage takes place.
''' </summary>
Public Class FormWorkPackageEditor
    Implements IViewFormWorkPackageEditor
#Region "Declarations"
    ''' <summary>
    ''' Represents the presenter
    ''' </summary>
    Dim m_Presenter As PresenterFormWorkPackageEditor

    ''' <summary>
    ''' Represents screen name for this form.
    ''' </summary>
    Const SCREEN_NAME As String = "Workpackage Editor"
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Constructor used as default.
    ''' Adds event handlers and initializes the presenter.
    ''' </summary>
    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Constructor using workpackage argument.
    ''' Shows the workpackages information.
    ''' Adds event handlers and initializes the presenter.
    ''' </summary>
    Public Sub New(ByVal workPackage As WorkPackage)
        ' Presenter is created inside Initialize, so Initialize must run before SetSelection.
        ' SetSelection also runs before UpdateView, because the control assignments in UpdateView
        ' raise the change handlers, and those call the presenter's Update methods.
        Initialize()
        Presenter.SetSelection(workPackage)
        UpdateView(workPackage)

    End Sub
#End Region

#Region "Form adminstration functions"
    ''' <summary>
    ''' Adds eventhandler to the listview control.
    ''' Initializes the component.
    ''' Clears the labels texts.
    ''' Instantiates the presenter.
    ''' Disables the toolstrip button.
    ''' </summary>
    Private Sub Initialize()
        InitializeComponent()
        ' A Handles clause can only bind events of a WithEvents field, not of its nested ListView,
        ' so the KeyPress handler for the inner list is attached here.
        AddHandler ListViewComboBoxResponsible.ListView.KeyPress, AddressOf Me.ListViewComboBoxResponsible_KeyPress
        ' Clears the designer placeholder text until a responsible is selected or loaded.
        LabelResponsible.Text = Nothing
        ' Every event handler dereferences Presenter, so it is set here, before UpdateView or any
        ' user input can raise them.
        Presenter = New PresenterFormWorkPackageEditor(Me)
        ' Apply starts disabled. Each field change then re-evaluates it through
        ' RequiredFieldsAreFilledIn.
        ToolStripButtonApplyEnabled(False)
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Handles the click event of the toolstrip apply button.
    ''' Updates the workpackage and applies the changes.
    ''' </summary>
    Private Sub ToolStripButtonApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonApply.Click
        ' The edited values are pushed into the work package before Apply, so Apply acts on the
        ' current field contents.
        Presenter.UpdateWorkPackage()
        Presenter.Apply()
    End Sub

    ''' <summary>
    ''' Handles the click event of the toolstrip cancel button.
    ''' </summary>
    Private Sub ToolStripButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        Presenter.Cancel()
    End Sub

    ''' <summary>
    ''' Handles the change of text inside the textbox WorkPackageName.
    ''' Updates the workpackage name and enables the toolstripbutton if the required fields are
    ''' filled in.  
    ''' </summary>
    Private Sub TextBoxWorkPackage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWorkPackage.TextChanged
        Presenter.UpdateName(TextBoxWorkPackage.Text)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub

    ''' <summary>
    ''' Handles the change of text inside the textbox Estimated.
    ''' Updates the workpackage estimated time and enables the toolstripbutton if the required fields are
    ''' filled in.  
    ''' </summary>
    Private Sub TextBoxEstimatedTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEstimatedTime.TextChanged
        Presenter.UpdateEstimatedTime(TextBoxEstimatedTime.Text)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub

    ''' <summary>
    ''' Handles the change of value inside the datetimepicker DueDate.
    ''' Updates the workpackage due date and enables the toolstripbutton if the required fields are
    ''' filled in.  
    ''' </summary>
    Private Sub DateTimePickerDueDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePickerDueDate.ValueChanged
        Presenter.UpdateDueDate(DateTimePickerDueDate.Value)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)
    End Sub

    ''' <summary>
    ''' Handles the dropdown event for the listviewcombobox.
    ''' Calls for every teammember with all its attributes. 
    ''' </summary>
    Private Sub ListViewComboBoxResponsible_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxResponsible.DropDown
        ' Redraw is suspended while the presenter request runs, so the list repaints once at
        ' EndUpdate instead of on every change.
        ListViewComboBoxResponsible.ListView.BeginUpdate()
        Presenter.RequestAllTeamMembers()
        ListViewComboBoxResponsible.ListView.EndUpdate()
    End Sub

    ''' <summary>
    ''' Handles the selection changed event for listviewcombobox. 
    ''' Gets the listviewitem for the listview.
    ''' Updates the people responsible label.
    ''' Updates the workpackage responsible.
    ''' Enables the toolstrip apply button when required fields are filled in.
    ''' </summary>
    Private Sub ListViewComboBoxResponsible_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewComboBoxResponsible.SelectionChanged
        Dim listViewItem As System.Windows.Forms.ListViewItem = Me.ListViewComboBoxResponsible.SelectedListViewitem()
        ' Columns are ID then Name, so subitem 1 is the member's name. The combo's own Text keeps
        ' the ID.
        LabelResponsible.Text = listViewItem.SubItems(1).Text
        ' Passes the ID from the combo text and the name from the label, matching how UpdateView
        ' fills them.
        Presenter.UpdateResponsible(ListViewComboBoxResponsible.Text, LabelResponsible.Text)
        ToolStripButtonApplyEnabled(RequiredFieldsAreFilledIn)

    End Sub

    ''' <summary>
    ''' Handles the keypress event for the ListViewComboBox.
    ''' Selects the found item with the letter typed by the user depending on the item index.  
    ''' </summary>
    Private Sub ListViewComboBoxResponsible_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ListViewComboBoxKeyPressed(ListViewComboBoxResponsible)
    End Sub
#End Region

    ''' <summary>
    ''' Selects the first item containing the pressed characters.
    ''' Displays error message on exception.
    ''' </summary>
    Private Sub ListViewComboBoxKeyPressed(ByVal listviewCombobox As Global.CustomControls.ListViewComboBox)
        Try
            ' FindItemWithText matches items whose text begins with the search string. True
            ' includes subitems, so both ID and Name are searched, starting at index 0.
            Dim listviewItem As ListViewItem = listviewCombobox.ListView.FindItemWithText(listviewCombobox.GetSearchString(), True, 0)
            If Not listviewItem Is Nothing Then
                listviewCombobox.ListView.Items.Item(listviewItem.Index).Selected = True
                listviewCombobox.ListView.Items.Item(listviewItem.Index).EnsureVisible()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

#Region "Miscallenous"
    ''' <summary>
    ''' Enables or disables the toolstripbutton based on the value of given boolean.
    ''' </summary>
    Private Sub ToolStripButtonApplyEnabled(ByVal enabled As Boolean)
        ToolStripButtonApply.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Check if all required fields (name, estimated time, responsible) are filled in.
    ''' </summary>
    ''' <returns>if field is filled in return true else false</returns>
    Private Function RequiredFieldsAreFilledIn() As Boolean
        ' Name and estimated time are trimmed, so whitespace-only input counts as empty.
        ' Responsible is not trimmed. Due date is not checked, because the picker always holds a
        ' value.
        Dim workpackageName As String = TextBoxWorkPackage.Text.Trim()
        Dim estimatedTime As String = TextBoxEstimatedTime.Text.Trim()
        Dim responsible As String = ListViewComboBoxResponsible.Text
        If String.IsNullOrEmpty(workpackageName) OrElse String.IsNullOrEmpty(estimatedTime) OrElse String.IsNullOrEmpty(responsible) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Displays error message.
    ''' </summary>
    Private Sub ShowErrorMessage(ByVal message As String)
        MessageBox.Show(message)
    End Sub
#End Region

    ''' <summary>
    ''' Provides access to the presenter.
    ''' </summary>
    Private Property Presenter() As PresenterFormWorkPackageEditor
        Get
            Return m_Presenter
        End Get
        Set(ByVal value As PresenterFormWorkPackageEditor)
            m_Presenter = value
        End Set
    End Property

#Region "IViewFormWorkPackageEditor Implementation"
    ''' <summary>
    ''' Returns null.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IViewFormWorkPackageEditor.GetChildPanel
        ' This view exposes no child panel, so callers receive Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the screenname.
    ''' </summary>
    ''' <returns>screenname</returns>
    Public Function GetText() As String Implements IViewFormWorkPackageEditor.GetText
        Return SCREEN_NAME
    End Function

    ''' <summary>
    ''' Shows the form.
    ''' Ask presenter for changes due to view change.
    ''' </summary>
    Public Sub ShowChild() Implements IViewFormWorkPackageEditor.ShowChild
        ' The form is shown before the presenter is told the view changed.
        MyBase.Show()
        Presenter.SendChangedViewEvent()
    End Sub

    ''' <summary>
    ''' Updates the toplevel of the form.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IViewFormWorkPackageEditor.UpdateTopLevel
        ' Passing False lets the form be hosted as a child control inside another container.
        MyBase.SetTopLevel(value)
    End Sub

    ''' <summary>
    ''' Returns the Mainpanel.
    ''' </summary>
    ''' <returns>Returns the mainpanel</returns>
    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IViewFormWorkPackageEditor.GetMainPanel
        Return PanelMain
    End Function

    ''' <summary>
    ''' returns nothing.
    ''' </summary>
    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IViewFormWorkPackageEditor.GetToolstrip
        ' This view exposes no toolstrip of its own, so callers receive Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Updates the data inside the windows form.
    ''' </summary>
    ''' <param name="workPackage">containing name, estimated time, responsible name, responsible id, due date.</param>
    Public Sub UpdateView(ByVal workPackage As WorkPackage) Implements IViewFormWorkPackageEditor.UpdateView
        TextBoxWorkPackage.Text = workPackage.Name
        TextBoxEstimatedTime.Text = workPackage.EstimatedTime
        ' The combo's Text carries the responsible ID, and the label carries the name.
        ' RequiredFieldsAreFilledIn checks the ID text.
        ListViewComboBoxResponsible.Text = workPackage.ResponsibleId
        LabelResponsible.Text = workPackage.ResponsibleName
        ' DateTimePicker throws ArgumentOutOfRangeException if the due date lies outside MinDate
        ' to MaxDate.
        DateTimePickerDueDate.Value = workPackage.DueDate
    End Sub

    ''' <summary>
    ''' Invalidates the listviewcombobox.
    ''' </summary>
    Public Sub UpdateResposible() Implements IViewFormWorkPackageEditor.UpdateResposible
        ListViewComboBoxResponsible.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears the virtualModeCache.
    ''' </summary>
    Public Sub ClearListViewComboBoxResponsible() Implements IViewFormWorkPackageEditor.ClearListViewComboBoxResponsible
        ' The list runs in virtual mode, so its rows come from this cache. Clearing it empties the
        ' dropdown.
        ListViewComboBoxResponsible.ListView.VirtualModeCache.Clear()
    End Sub

    ''' <summary>
    ''' Adds the given new fourstatelistitem to the virtualModeCache.
    ''' </summary>
    Public Sub AddToListViewComboBoxResponsible(ByVal fourStateListViewItem As Global.CustomControls.FourStateListViewItem) Implements IViewFormWorkPackageEditor.AddToListViewComboBoxResponsible
        ListViewComboBoxResponsible.ListView.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

#End Region


End Class
