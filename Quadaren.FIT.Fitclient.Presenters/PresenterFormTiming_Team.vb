' Backs a screen with three lists, all read through the shared TaskProjectProposalRevision
' instance: work packages, the milestones of one work package, and team members. Each Request call
' rebuilds its public cache of FourStateListViewItem rows and only then tells the view to update.
' Remove and Show calls act by id, and the milestone calls also use SelectedWorkPackageId, which
' this class only resets to -1 and which callers set. The presenter listens to the shared save and
' close dispatchers from construction until a PresenterFormProjectEditor reports a close. Every
' exception it catches comes back out as a plain Exception.
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders


Public Class PresenterFormTiming_Team

#Region "Members"
    Private m_View As IViewFormTiming_Team
    ''' <summary>
    ''' Work-package rows: Text is the name, Tag is the id, and sub-items 1 to 3 hold estimated
    ''' time, responsible name and due date.
    ''' </summary>
    Private m_ListViewWorkPackageItemCache As List(Of CustomControls.FourStateListViewItem)
    ''' <summary>
    ''' Milestone rows: Text is the name, Tag is the id, and sub-items 1 to 3 hold description,
    ''' begin date and end date.
    ''' </summary>
    Private m_ListViewMilestoneItemCache As List(Of CustomControls.FourStateListViewItem)
    Private m_ListViewTeamMemberItemCache As List(Of CustomControls.FourStateListViewItem)
    ''' <summary>
    ''' Work package that RemoveMilestone and ShowMilestoneEditor act in; -1 means none, and
    ''' RequestMilestonesForWorkPackage does not set it.
    ''' </summary>
    Private m_SelectedWorkPackageId As Integer
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Caches start empty and no work package is selected. The two AddHandler calls attach this
    ''' instance to shared dispatcher events, which keep it reachable until ClosedView removes both
    ''' handlers.
    ''' </summary>
    Public Sub New(ByVal view As IViewFormTiming_Team)
        CurrentView = view
        ListViewWorkPackageItemCache = New List(Of CustomControls.FourStateListViewItem)
        ListViewMilestoneItemCache = New List(Of CustomControls.FourStateListViewItem)
        ListViewTeamMemberItemCache = New List(Of CustomControls.FourStateListViewItem)
        SelectedWorkPackageId = -1
        AddHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf RefreshViewOnSave
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
    End Sub
#End Region

#Region "Actions"
    Public Sub RequestAllWorkPackages()
        Try
            ListViewWorkPackageItemCache.Clear()
            Dim workPackages As IList(Of WorkPackage) = TaskProjectProposalRevision.Instance.GetCurrentProjectProposalRevision.WorkPackages
            If Not workPackages Is Nothing Then
                For Each wp As WorkPackage In workPackages
                    Dim fourstateListViewItem As New CustomControls.FourStateListViewItem
                    fourstateListViewItem.Text = wp.Name
                    fourstateListViewItem.Tag = wp.Id
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, wp.EstimatedTime))
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, wp.ResponsibleName))
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, wp.DueDate.ToString))
                    ListViewWorkPackageItemCache.Add(fourstateListViewItem)
                Next
            End If
            CurrentView.UpdateWorkPackages()
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    Public Sub RequestMilestonesForWorkPackage(ByVal id As Integer)
        Try
            ListViewMilestoneItemCache.Clear()
            ' An id of -1 or below skips the fetch and leaves the milestone cache empty, yet
            ' UpdateMileStones still runs; RefreshViewOnSave relies on this by passing -1.
            If (id > -1) Then
                Dim milestones As IList(Of Milestone) = TaskProjectProposalRevision.Instance.GetMilestonesForWorkPackage(id)
                If Not milestones Is Nothing Then
                    For Each milestone As Milestone In milestones
                        Dim fourstateListViewItem As New CustomControls.FourStateListViewItem
                        fourstateListViewItem.Text = milestone.Name
                        fourstateListViewItem.Tag = milestone.Id
                        fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, milestone.Description))
                        fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, milestone.BeginDate.ToString))
                        fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, milestone.EndDate.ToString))
                        ListViewMilestoneItemCache.Add(fourstateListViewItem)
                    Next
                End If
            End If
            CurrentView.UpdateMileStones()
        Catch exception As Exception
            ThrowException(exception)
        End Try

    End Sub

    Public Sub RequestAllTeamMembers()
        Try
            ListViewTeamMemberItemCache.Clear()
            Dim teamMembers As IList(Of TeamMember) = TaskProjectProposalRevision.Instance.GetCurrentProjectProposalRevision.TeamMembers

            If Not teamMembers Is Nothing Then
                For Each tm As TeamMember In teamMembers
                    Dim fourstateListViewItem As New CustomControls.FourStateListViewItem
                    ' Here Text is the employee id, whereas the other two lists use a name; Tag is
                    ' the team member id.
                    fourstateListViewItem.Text = tm.EmployeeId
                    fourstateListViewItem.Tag = tm.Id
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, tm.EmployeeName))
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, tm.Department))
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, tm.SubDepartment))
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, tm.EmailAddress))
                    ' Role and report-to sub-items are always added, left blank when missing, so
                    ' every row has seven columns. For a member with no role and no manager,
                    ' sub-items 5 and 6 are empty and carry no Tag.
                    Dim listViewSubItemRole As New ListViewItem.ListViewSubItem(fourstateListViewItem, Nothing)
                    If Not tm.Role Is Nothing Then
                        listViewSubItemRole.Text = tm.Role.Name
                        listViewSubItemRole.Tag = tm.Role.Id
                    End If
                    fourstateListViewItem.SubItems.Add(listViewSubItemRole)
                    Dim listViewSubItemReportTo As New ListViewItem.ListViewSubItem(fourstateListViewItem, Nothing)
                    If Not tm.ReportTo Is Nothing Then
                        ' Report-to shows the manager's name, with the manager's team member id as
                        ' Tag.
                        listViewSubItemReportTo.Text = tm.ReportTo.EmployeeName
                        listViewSubItemReportTo.Tag = tm.ReportTo.Id
                    End If
                    fourstateListViewItem.SubItems.Add(listViewSubItemReportTo)
                    ListViewTeamMemberItemCache.Add(fourstateListViewItem)
                Next
            End If
            CurrentView.UpdateTeamMembers()
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    Public Sub RequestSelection()
        Try
            ' Only asks the view to update; no cache is rebuilt.
            CurrentView.UpdateView()
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    ''' <summary>
    ''' Removes through the shared instance only; no cache is refilled here, so the lists change
    ''' once a Request call runs again.
    ''' </summary>
    Public Sub RemoveWorkPackage(ByVal id As Integer)
        Try
            TaskProjectProposalRevision.Instance.RemoveWorkPackage(id)
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    Public Sub RemoveMilestone(ByVal id As Integer)
        Try
            ' The milestone is looked for within SelectedWorkPackageId, so callers must set that
            ' to the work package the milestone id came from.
            TaskProjectProposalRevision.Instance.RemoveMilestone(SelectedWorkPackageId, id)
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    Public Sub RemoveTeamMember(ByVal id As Integer)
        Try
            TaskProjectProposalRevision.Instance.RemoveTeamMember(id)
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a new ClosedViewEvent with this presenter as sender; ClosedView below only reacts to
    ''' PresenterFormProjectEditor, so this presenter stays subscribed after its own Close.
    ''' </summary>
    Public Sub Close()
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, New ClosedViewEvent)
    End Sub

    Public Sub ShowWorkPackageEditor(ByVal id As Integer)
        Try
            ' The work package is looked up before dispatch, so the event carries the object
            ' itself together with the string WorkPackageEditor.
            Dim workPackage As WorkPackage = TaskProjectProposalRevision.Instance.GetWorkPackageById(id)

            DispatcherOpenWorkPackageEditorViewEvent.SendOpenWorkPackageEditorViewEvent(Me, New OpenEditorViewEvent(Of WorkPackage)("WorkPackageEditor", workPackage))
        Catch exception As Exception
            ThrowException(exception)
        End Try

    End Sub

    Public Sub ShowMilestoneEditor(ByVal id As Integer)
        Try
            ' Both the lookup and the event carry SelectedWorkPackageId as well as the milestone
            ' id.
            Dim milestone As Milestone = TaskProjectProposalRevision.Instance.GetMilestoneById(SelectedWorkPackageId, id)

            DispatcherOpenMilestoneEditorViewEvent.SendOpenMilestoneEditorViewEvent(Me, New OpenEditorViewEvent(Of Milestone)("MilestoneEditor", milestone, SelectedWorkPackageId))
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    Public Sub ShowTeamMemberEditor(ByVal id As Integer)
        Try
            Dim teamMember As TeamMember = TaskProjectProposalRevision.Instance.GetTeamMemberById(id)

            DispatcherOpenTeamMemberEditorViewEvent.SendOpenTeamMemberEditorViewEvent(Me, New OpenEditorViewEvent(Of TeamMember)("TeamMemberEditor", teamMember))
        Catch exception As Exception
            ThrowException(exception)
        End Try
    End Sub

    ''' <summary>
    ''' Same ChangedViewEvent as the editors send: the view's text, with Nothing as the second
    ''' argument.
    ''' </summary>
    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(CurrentView.GetText, Nothing))
    End Sub

#Region "Properties"
    Public Property ListViewWorkPackageItemCache() As List(Of CustomControls.FourStateListViewItem)
        Get
            Return m_ListViewWorkPackageItemCache
        End Get
        Set(ByVal value As List(Of CustomControls.FourStateListViewItem))
            m_ListViewWorkPackageItemCache = value
        End Set
    End Property

    Public Property ListViewMilestoneItemCache() As List(Of CustomControls.FourStateListViewItem)
        Get
            Return m_ListViewMilestoneItemCache
        End Get
        Set(ByVal value As List(Of CustomControls.FourStateListViewItem))
            m_ListViewMilestoneItemCache = value
        End Set
    End Property

    Public Property ListViewTeamMemberItemCache() As List(Of CustomControls.FourStateListViewItem)
        Get
            Return m_ListViewTeamMemberItemCache
        End Get
        Set(ByVal value As List(Of CustomControls.FourStateListViewItem))
            m_ListViewTeamMemberItemCache = value
        End Set
    End Property

    Public Property SelectedWorkPackageId() As Integer
        Get
            Return m_SelectedWorkPackageId
        End Get
        Set(ByVal value As Integer)
            m_SelectedWorkPackageId = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the shared instance on every access; this class never stores it.
    ''' </summary>
    Public ReadOnly Property IsEditable() As Boolean
        Get
            Return TaskProjectProposalRevision.Instance.IsEditable
        End Get
    End Property
#End Region

#End Region

#Region "Helpers"
    ''' <summary>
    ''' The screen lives as long as its project editor: when the editor closes, this presenter
    ''' leaves the shared dispatchers.
    ''' </summary>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        ' Matches the exact runtime type only, so a subclass of PresenterFormProjectEditor would
        ' not match. The event argument e is never read, so the Nothing that the editors pass does
        ' not matter here. GetType is called on sender, so sender must not be Nothing.
        If sender.GetType Is GetType(PresenterFormProjectEditor) Then
            RemoveHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf RefreshViewOnSave
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        End If
    End Sub

    ''' <summary>
    ''' A save stores the revision as new rows under new ids, so no id pressed before it names a
    ''' row any more. The lists are filled from the saved revision and wait for a new press, as at
    ''' the first show.
    ''' </summary>
    Private Sub RefreshViewOnSave(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)
        ' The reset has to come first: RequestMilestonesForWorkPackage below then receives -1,
        ' skips the fetch and leaves the milestone list empty.
        SelectedWorkPackageId = -1
        CurrentView.ClearSelection()
        RequestAllWorkPackages()
        RequestMilestonesForWorkPackage(SelectedWorkPackageId)
        RequestAllTeamMembers()
    End Sub

    Private Sub ThrowException(ByVal exception As Exception)
        ' Callers see a plain Exception with the caught message and the caught exception's
        ' InnerException; the caught exception itself is not attached.
        Throw New Exception(exception.Message, exception.InnerException)
    End Sub

    Private Property CurrentView() As IViewFormTiming_Team
        Get
            Return m_View
        End Get
        Set(ByVal value As IViewFormTiming_Team)
            m_View = value
        End Set
    End Property

#End Region
End Class
