Imports CustomControls
Imports Quadaren.FIT.Fitclient.Presenters

''' <summary>
''' A view that keeps what the presenters hand it: the items of each list and the holder shown
''' last.
''' </summary>
Friend Class RecordingView
    Implements IViewFormOverview, IViewFormCategoryOverview, IViewFormCategoryEditor, IViewFormSubCategoryEditor,
        IViewFormPartDescriptionOverview, IViewFormPartDescriptionEditor, IViewFormRoleOverview, IViewFormRoleEditor,
        IViewFormProjectEditor, IViewFormTiming_Team, IViewFormWorkPackageEditor, IViewFormMilestoneEditor, IViewFormTeamMemberEditor,
        IViewProjectScreen1, IViewProjectScreen2, IViewProjectScreen3, IViewProjectScreenAuditor

    ''' <summary>
    ''' Each list is stored under one fixed key, and some interface methods share a key. The role
    ''' overview and the team member editor's role combo both write to "Role". Every Screen 1 pick
    ''' list (auditor, category, sponsor and the rest) writes to "PickList". Clearing any one of
    ''' these lists therefore wipes the items the others added, so a test can only read the list
    ''' that was filled last.
    ''' </summary>
    Public ReadOnly Lists As New Dictionary(Of String, List(Of FourStateListViewItem))
    ''' <summary>
    ''' Holds the last holder passed to any UpdateView overload. It is typed Object, so a test casts
    ''' it to the type it expects. ResetView does not clear it, so it keeps the previous holder
    ''' until the next UpdateView.
    ''' </summary>
    Public Shown As Object
    ''' <summary>
    ''' Nullable, so a test can tell "never called" (Nothing) apart from a call with False.
    ''' </summary>
    Public SaveAndCancelEnabled As Boolean?
    ''' <summary>
    ''' GetMainPanel and GetChildPanel both return this one panel, so a presenter that places the
    ''' child panel into the main panel gets the same instance back.
    ''' </summary>
    Private ReadOnly m_Panel As New Panel
    Private ReadOnly m_ToolStrip As New ToolStrip

    ''' <summary>
    ''' For a key that was never cleared or added to, this returns an empty list rather than
    ''' throwing. For example, before any AddToExtendedListViewName call, Texts("Name") is empty and
    ''' an assertion on it simply sees no items.
    ''' </summary>
    Public Function Texts(ByVal list As String) As List(Of String)
        If Not Lists.ContainsKey(list) Then Return New List(Of String)
        Return Lists(list).ConvertAll(Function(item) item.Text)
    End Function

    ''' <summary>
    ''' Unlike Texts, this throws KeyNotFoundException for a list that was never touched. It returns
    ''' Nothing when no item has the text, and the first item added when several items share the
    ''' text.
    ''' </summary>
    Public Function Item(ByVal list As String, ByVal text As String) As FourStateListViewItem
        Return Lists(list).Find(Function(candidate) candidate.Text = text)
    End Function

    ''' <summary>
    ''' Replaces the list with a new instance instead of emptying it, so a list a test took from
    ''' Lists earlier keeps its old items.
    ''' </summary>
    Private Sub Clear(ByVal list As String)
        Lists(list) = New List(Of FourStateListViewItem)
    End Sub

    ''' <summary>
    ''' Creates the list on first use, so an Add that comes without a preceding Clear still records
    ''' the item.
    ''' </summary>
    Private Sub Add(ByVal list As String, ByVal item As FourStateListViewItem)
        If Not Lists.ContainsKey(list) Then Clear(list)
        Lists(list).Add(item)
    End Sub

    Public Function GetMainPanel() As Panel Implements IForm.GetMainPanel
        Return m_Panel
    End Function
    Public Function GetToolstrip() As ToolStrip Implements IForm.GetToolstrip
        Return m_ToolStrip
    End Function
    Public Function GetChildPanel() As Panel Implements IChildView.GetChildPanel
        Return m_Panel
    End Function
    Public Function GetText() As String Implements IChildView.GetText
        ' Returns the same text whichever child interface the presenter reaches this view through.
        Return "Overview"
    End Function
    Public Sub ShowChild() Implements IChildView.ShowChild
    End Sub
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
    End Sub

    ''' <summary>
    ''' The admin flag is ignored, so a test cannot observe whether admin functions were enabled.
    ''' </summary>
    Public Sub AdminFunction(ByVal enabled As Boolean) Implements IViewFormOverview.AdminFunction
    End Sub
    Public Sub ClearExtendedListViewName() Implements IViewFormOverview.ClearExtendedListViewName
        Clear("Name")
    End Sub
    Public Sub AddToExtendedListViewName(ByVal item As FourStateListViewItem) Implements IViewFormOverview.AddToExtendedListViewName
        Add("Name", item)
    End Sub
    Public Sub ClearExtendedListViewRevision() Implements IViewFormOverview.ClearExtendedListViewRevision
        Clear("Revision")
    End Sub
    Public Sub AddToExtendedListViewRevision(ByVal item As FourStateListViewItem) Implements IViewFormOverview.AddToExtendedListViewRevision
        Add("Revision", item)
    End Sub
    Public Sub ClearExtendedListViewCategory() Implements IViewFormCategoryOverview.ClearExtendedListViewCategory
        Clear("Category")
    End Sub
    Public Sub AddToExtendedListViewCategory(ByVal item As FourStateListViewItem) Implements IViewFormCategoryOverview.AddToExtendedListViewCategory
        Add("Category", item)
    End Sub
    Public Sub ClearExtendedListViewSubCategory() Implements IViewFormCategoryOverview.ClearExtendedListViewSubCategory
        Clear("SubCategory")
    End Sub
    Public Sub AddToExtendedListViewSubCategory(ByVal item As FourStateListViewItem) Implements IViewFormCategoryOverview.AddToExtendedListViewSubCategory
        Add("SubCategory", item)
    End Sub
    Public Sub ClearExtendedListViewPartDescription() Implements IViewFormPartDescriptionOverview.ClearExtendedListViewPartDescription
        Clear("PartDescription")
    End Sub
    Public Sub AddToExtendedListViewPartDescription(ByVal item As FourStateListViewItem) Implements IViewFormPartDescriptionOverview.AddToExtendedListViewPartDescription
        Add("PartDescription", item)
    End Sub
    Public Sub ClearExtendedListViewRole() Implements IViewFormRoleOverview.ClearExtendedListViewRole
        Clear("Role")
    End Sub
    Public Sub AddToExtendedListViewRole(ByVal item As FourStateListViewItem) Implements IViewFormRoleOverview.AddToExtendedListViewRole
        Add("Role", item)
    End Sub

    ''' <summary>
    ''' The Update methods do nothing: items are recorded as they are added, so there is nothing
    ''' left to refresh.
    ''' </summary>
    Public Sub UpdateNames() Implements IViewFormOverview.UpdateNames
    End Sub
    Public Sub UpdateRevisions() Implements IViewFormOverview.UpdateRevisions
    End Sub
    Public Sub UpdateCategory() Implements IViewFormCategoryOverview.UpdateCategory
    End Sub
    Public Sub UpdateSubCategory() Implements IViewFormCategoryOverview.UpdateSubCategory
    End Sub
    Public Sub UpdatePartDescriptions() Implements IViewFormPartDescriptionOverview.UpdateView
    End Sub
    ''' <summary>
    ''' A single method satisfies both the role overview and the team member editor.
    ''' </summary>
    Public Sub UpdateRole() Implements IViewFormRoleOverview.UpdateRole, IViewFormTeamMemberEditor.UpdateRole
    End Sub
    ''' <summary>
    ''' Does nothing for all four editors, so Shown keeps whatever holder was shown before the
    ''' reset.
    ''' </summary>
    Public Sub ResetView() Implements IViewFormCategoryEditor.ResetView, IViewFormSubCategoryEditor.ResetView,
        IViewFormPartDescriptionEditor.ResetView, IViewFormRoleEditor.ResetView
    End Sub
    ''' <summary>
    ''' Each overload records its holder in Shown; Visual Basic picks the overload from the holder's
    ''' static type.
    ''' </summary>
    Public Sub UpdateView(ByVal holder As Category) Implements IViewFormCategoryEditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateView(ByVal holder As SubCategory) Implements IViewFormSubCategoryEditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateView(ByVal holder As FormDescription) Implements IViewFormPartDescriptionEditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateView(ByVal holder As Role) Implements IViewFormRoleEditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateView(ByVal holder As WorkPackage) Implements IViewFormWorkPackageEditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateView(ByVal holder As Milestone) Implements IViewFormMilestoneEditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateView(ByVal holder As TeamMember) Implements IViewFormTeamMemberEditor.UpdateView
        Shown = holder
    End Sub

    ''' <summary>
    ''' Records the last value, so a test can check whether the presenter enabled or disabled Save
    ''' and Cancel.
    ''' </summary>
    Public Sub EnableToolStripButtonsSaveAndCancel(ByVal value As Boolean) Implements IViewFormProjectEditor.EnableToolStripButtonsSaveAndCancel
        SaveAndCancelEnabled = value
    End Sub
    Public Sub UpdateLabelCurrentPage(ByVal value As String) Implements IViewFormProjectEditor.UpdateLabelCurrentPage
    End Sub
    Public Sub UpdateTextboxDescription(ByVal description As String) Implements IViewFormProjectEditor.UpdateTextboxDescription
    End Sub
    Public Sub UpdateWorkPackages() Implements IViewFormTiming_Team.UpdateWorkPackages
    End Sub
    Public Sub UpdateMileStones() Implements IViewFormTiming_Team.UpdateMileStones
    End Sub
    Public Sub UpdateTeamMembers() Implements IViewFormTiming_Team.UpdateTeamMembers
    End Sub
    Public Sub UpdateTimingAndTeam() Implements IViewFormTiming_Team.UpdateView
    End Sub
    Public Sub ClearSelection() Implements IViewFormTiming_Team.ClearSelection
    End Sub
    Public Sub UpdateResposible() Implements IViewFormWorkPackageEditor.UpdateResposible
    End Sub
    Public Sub UpdateTeamMember() Implements IViewFormTeamMemberEditor.UpdateTeamMember
    End Sub
    Public Sub UpdateReportTo() Implements IViewFormTeamMemberEditor.UpdateReportTo
    End Sub
    Public Sub ClearListViewComboBoxResponsible() Implements IViewFormWorkPackageEditor.ClearListViewComboBoxResponsible
        Clear("Responsible")
    End Sub
    Public Sub AddToListViewComboBoxResponsible(ByVal item As FourStateListViewItem) Implements IViewFormWorkPackageEditor.AddToListViewComboBoxResponsible
        Add("Responsible", item)
    End Sub
    Public Sub ClearListViewComboBoxTeamMember() Implements IViewFormTeamMemberEditor.ClearListViewComboBoxTeamMember
        Clear("TeamMember")
    End Sub
    ''' <summary>
    ''' Appends the items in their given order. An empty list adds nothing, so the key stays absent
    ''' if it was never cleared.
    ''' </summary>
    Public Sub AddToListViewComboBoxTeamMember(ByVal items As IList(Of FourStateListViewItem)) Implements IViewFormTeamMemberEditor.AddToListViewComboBoxTeamMember
        For Each item As FourStateListViewItem In items
            Add("TeamMember", item)
        Next
    End Sub
    Public Sub ClearListViewComboBoxReportTo() Implements IViewFormTeamMemberEditor.ClearListViewComboBoxReportTo
        Clear("ReportTo")
    End Sub
    Public Sub AddToListViewComboBoxReportTo(ByVal items As IList(Of FourStateListViewItem)) Implements IViewFormTeamMemberEditor.AddToListViewComboBoxReportTo
        For Each item As FourStateListViewItem In items
            Add("ReportTo", item)
        Next
    End Sub
    ''' <summary>
    ''' Shares the "Role" key with the role overview, so clearing one also clears the other.
    ''' </summary>
    Public Sub ClearListViewComboBoxRole() Implements IViewFormTeamMemberEditor.ClearListViewComboBoxRole
        Clear("Role")
    End Sub
    Public Sub AddToListViewComboBoxRole(ByVal item As FourStateListViewItem) Implements IViewFormTeamMemberEditor.AddToListViewComboBoxRole
        Add("Role", item)
    End Sub

    ''' <summary>
    ''' Returns this name even when the view is used as screen 2, screen 3 or the auditor screen.
    ''' </summary>
    Public Function GetName() As String Implements IViewFormProjectEditorChild.GetName
        Return "FormProjectScreen1"
    End Function
    ''' <summary>
    ''' One method serves the UpdateView of all four project screens and records the revision in
    ''' Shown.
    ''' </summary>
    Public Sub UpdateView(ByVal holder As ProjectProposalRevision) Implements IViewProjectScreen1.UpdateView, IViewProjectScreen2.UpdateView,
        IViewProjectScreen3.UpdateView, IViewProjectScreenAuditor.UpdateView
        Shown = holder
    End Sub
    Public Sub UpdateCreator(ByVal creator As Creator) Implements IViewProjectScreen1.UpdateCreator
    End Sub
    ''' <summary>
    ''' All the pick-list refreshes are no-ops; their contents are read from the shared "PickList"
    ''' key instead.
    ''' </summary>
    Public Sub UpdatePickList() Implements IViewProjectScreen1.UpdateCatagory, IViewProjectScreen1.UpdateSubCatagory, IViewProjectScreen1.UpdateAuditor,
        IViewProjectScreen1.UpdateSponsor, IViewProjectScreen1.UpdatePusher, IViewProjectScreen1.UpdateCoordinator,
        IViewProjectScreen1.UpdateRevisionStatus, IViewProjectScreenAuditor.UpdateRevisionStatus
    End Sub
    ''' <summary>
    ''' Clearing any Screen 1 combo empties the shared list. For example, clearing the auditor combo
    ''' after the categories were added drops the categories too.
    ''' </summary>
    Public Sub ClearPickList() Implements IViewProjectScreen1.ClearListViewComboBoxAuditor, IViewProjectScreen1.ClearListViewComboBoxCategory,
        IViewProjectScreen1.ClearListViewComboBoxSubCategory, IViewProjectScreen1.ClearListViewComboBoxSponsor, IViewProjectScreen1.ClearListViewComboBoxPusher,
        IViewProjectScreen1.ClearListViewComboBoxCoordinator, IViewProjectScreen1.ClearListViewComboBoxRevisionStatus
        Clear("PickList")
    End Sub
    ''' <summary>
    ''' Takes the single-item adds for category and revision status; the overload below takes the
    ''' batch adds for the other combos.
    ''' </summary>
    Public Sub AddToPickList(ByVal item As FourStateListViewItem) Implements IViewProjectScreen1.AddToListViewComboBoxCategory, IViewProjectScreen1.AddToListViewComboBoxRevisionStatus
        Add("PickList", item)
    End Sub
    Public Sub AddToPickList(ByVal items As IList(Of FourStateListViewItem)) Implements IViewProjectScreen1.AddToListViewComboBoxAuditor,
        IViewProjectScreen1.AddToListViewComboBoxSubCategory, IViewProjectScreen1.AddToListViewComboBoxSponsor, IViewProjectScreen1.AddToListViewComboBoxPusher,
        IViewProjectScreen1.AddToListViewComboBoxCoordinator
        For Each item As FourStateListViewItem In items
            Add("PickList", item)
        Next
    End Sub

End Class
