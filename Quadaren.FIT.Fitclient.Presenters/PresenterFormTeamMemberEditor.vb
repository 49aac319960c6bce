' Edits one team member through a TaskTeamMember that belongs to this presenter. The view hands in
' the member with SetSelection and pushes field changes through the Update calls. It fills its
' employee, report-to and role combos from the shared TaskEmployee, TaskProjectProposalRevision
' and TaskRole instances. UpdateTeamMember writes the edited selection into the revision and
' closes, Apply closes without writing, and Cancel clears the selection and closes.
' SubEditorOpenedEvent(False) goes out on creation; each close path sends ClosedViewEvent and then
' SubEditorOpenedEvent(True).
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Class PresenterFormTeamMemberEditor

    'Presents: TeamMemberEditor

#Region "Members"
    Private m_View As IViewFormTeamMemberEditor
    ''' <summary>
    ''' Task holding the member being edited; only the constructor assigns it.
    ''' </summary>
    Private m_Task As TaskTeamMember
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The False sent here pairs with the True that SendFormClosing sends on each close path.
    ''' </summary>
    Public Sub New(ByVal view As IViewFormTeamMemberEditor)
        CurrentView = view
        Task = New TaskTeamMember
        SendSubEditorOpenedEvent(False)
    End Sub
#End Region

#Region "FormCommands"
    ''' <summary>
    ''' Closes without calling AddOrUpdateTeamMember and without ClearSelection, so the task keeps
    ''' the member handed to SetSelection.
    ''' </summary>
    Public Sub Apply()
        SendFormClosing()
    End Sub

    ''' <summary>
    ''' Clears the task's selection before the close events are sent; nothing is written to the
    ''' revision.
    ''' </summary>
    Public Sub Cancel()
        CloseView()
    End Sub
#End Region

#Region "Actions"
    ''' <summary>
    ''' The Update calls and UpdateTeamMember below all work through the same task that receives
    ''' this member.
    ''' </summary>
    Public Sub SetSelection(ByVal teamMember As DataHolders.TeamMember)
        Task.Add(teamMember)
    End Sub

    ''' <summary>
    ''' Forwards the five text fields to the task one at a time; this presenter checks none of them.
    ''' </summary>
    Public Sub UpdateTeamMemberInfo(ByVal employeeId As String, ByVal employeeName As String, ByVal department As String, ByVal subDepartment As String, ByVal emailAddress As String)
        Task.UpdateEmployeeID(employeeId)
        Task.UpdateEmployeeName(employeeName)
        Task.UpdateDepartment(department)
        Task.UpdateSubDepartment(subDepartment)
        Task.UpdateEmailAddress(emailAddress)
    End Sub

    ''' <summary>
    ''' The id is resolved against the revision's team members, and the task receives the member
    ''' that was found, not the id. The ids come from the Tag values set in
    ''' RequestAllTeamMembersForReportTo.
    ''' </summary>
    Public Sub UpdateReportTo(ByVal teamMemberId As Integer)
        Dim teamMember As DataHolders.TeamMember = TaskProjectProposalRevision.Instance.GetTeamMemberById(teamMemberId)
        Task.UpdateReportTo(teamMember)
    End Sub

    ''' <summary>
    ''' Same lookup for roles through TaskRole; the ids come from the Tag values set in
    ''' RequestAllRoles.
    ''' </summary>
    Public Sub UpdateRole(ByVal roleId As Integer)
        Dim role As DataHolders.Role = TaskRole.Instance.GetRoleById(roleId)
        Task.UpdateRole(role)
    End Sub

#Region "check"
    ''' <summary>
    ''' The event argument is Nothing; the ClosedView handler in PresenterFormTiming_Team reads only
    ''' the sender's type, so a close from this editor does not unhook that handler.
    ''' </summary>
    Private Sub SendClosedViewEvent()
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Reports the view's current text, with Nothing as the second argument of ChangedViewEvent.
    ''' </summary>
    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(CurrentView.GetText, Nothing))
    End Sub

    ''' <summary>
    ''' Clears the employee combo, adds a freshly built item list in one call, then asks the view to
    ''' update. The catch rethrows a plain Exception carrying the caught message and the caught
    ''' exception's InnerException, so callers cannot catch by the original exception type.
    ''' </summary>
    Public Sub RequestAllEmployeesForTeamMember()
        Try
            CurrentView.ClearListViewComboBoxTeamMember()
            CurrentView.AddToListViewComboBoxTeamMember(GetFourStateListViewItemsForEmployees())
            CurrentView.UpdateTeamMember()
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' GetSelection must run before CloseView, because CloseView calls ClearSelection on the same
    ''' task.
    ''' </summary>
    Public Sub UpdateTeamMember()
        TaskProjectProposalRevision.Instance.AddOrUpdateTeamMember(Task.GetSelection())
        CloseView()
    End Sub

    Public Sub RequestAllTeamMembersForReportTo()
        Try
            CurrentView.ClearListViewComboBoxReportTo()
            ' The report-to combo lists the revision's team members: Text is the name and Tag
            ' the team member id, which UpdateReportTo looks up.
            Dim teamMembers As New List(Of CustomControls.FourStateListViewItem)
            For Each teamMember As TeamMember In TaskProjectProposalRevision.Instance.GetAllTeamMembers
                Dim listViewItem As New CustomControls.FourStateListViewItem(teamMember.EmployeeName)
                listViewItem.Tag = teamMember.Id
                teamMembers.Add(listViewItem)
            Next
            CurrentView.AddToListViewComboBoxReportTo(teamMembers)
            ' The view is asked to update only after every report-to item has been added.
            CurrentView.UpdateReportTo()
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    Public Sub RequestAllRoles()
        Try
            CurrentView.ClearListViewComboBoxRole()
            Dim roles As IList(Of Role) = TaskRole.Instance.GetAllRoles()
            ' If GetAllRoles returns Nothing, the combo stays empty but UpdateRole still runs;
            ' otherwise each role is added on its own, with Text as the name and Tag as the id.
            If Not roles Is Nothing Then
                For Each role As Role In roles
                    Dim fourstateListViewItem As CustomControls.FourStateListViewItem = New CustomControls.FourStateListViewItem
                    fourstateListViewItem.Text = role.Name
                    fourstateListViewItem.Tag = role.Id
                    CurrentView.AddToListViewComboBoxRole(fourstateListViewItem)
                Next
            End If
            CurrentView.UpdateRole()
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the caller's list in place. The list is cleared first, then gets one row per employee:
    ''' Text is the employee id, and sub-items 1 to 4 hold ToString, department, sub-department and
    ''' email. A failure partway leaves the rows already added.
    ''' </summary>
    Private Sub RequestAllEmployees(ByVal cache As List(Of ListViewItem))
        Try
            cache.Clear()
            Dim employees As IList(Of Employee) = TaskEmployee.Instance.GetAllEmployees()
            If Not employees Is Nothing Then
                For Each employee As Employee In employees
                    Dim listViewItem As New ListViewItem
                    listViewItem.Text = employee.EmployeeId
                    listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.ToString))
                    listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.Department))
                    listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.SubDepartment))
                    listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.EmailAddress))
                    cache.Add(listViewItem)
                Next
            End If
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    Private Sub RequestAllTeamMembers(ByVal cache As List(Of ListViewItem))
        Try
            cache.Clear()

            ' Row 0 is a blank item with four added empty sub-items, so team members start at
            ' index 1; with two team members the list holds three items.
            Dim listViewItem As New ListViewItem
            For I As Integer = 0 To 3
                listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, Nothing))
            Next
            cache.Add(listViewItem)

            Dim teamMembers As IList(Of TeamMember) = TaskProjectProposalRevision.Instance.GetAllTeamMembers
            If Not teamMembers Is Nothing Then
                For Each teamMember As TeamMember In teamMembers
                    Dim listViewItemTeamMember As New ListViewItem
                    listViewItemTeamMember.Text = teamMember.EmployeeName
                    listViewItemTeamMember.Tag = teamMember.Id
                    cache.Add(listViewItemTeamMember)
                Next
            End If
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' Overload of the public RequestAllRoles that fills a plain ListViewItem list instead of the
    ''' view's combo.
    ''' </summary>
    Private Sub RequestAllRoles(ByVal cache As List(Of ListViewItem))
        Try
            cache.Clear()

            ' Same blank first row, but with no added sub-items, so roles start at index 1.
            Dim listViewItem As New ListViewItem
            cache.Add(listViewItem)

            Dim roles As IList(Of Role) = TaskRole.Instance.GetAllRoles
            If Not roles Is Nothing Then
                For Each role As Role In roles
                    Dim listViewItemRole As New ListViewItem
                    listViewItemRole.Text = role.Name
                    listViewItemRole.Tag = role.Id
                    cache.Add(listViewItemRole)
                Next
            End If
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' Builds new items on every call, because a ListViewItem can sit in only one ListView at a
    ''' time. Text is the employee id, which the view reads back, and the display name is in
    ''' sub-item 1.
    ''' </summary>
    Private Function GetFourStateListViewItemsForEmployees() As IList(Of CustomControls.FourStateListViewItem)
        Dim result As New List(Of CustomControls.FourStateListViewItem)
        Dim employees As IList(Of Employee) = TaskEmployee.Instance.GetAllEmployees()
        ' A Nothing employee list yields an empty list, never Nothing; sub-items 2 to 4 hold
        ' department, sub-department and email.
        If Not employees Is Nothing Then
            For Each employee As Employee In employees
                Dim listViewItem As New CustomControls.FourStateListViewItem
                listViewItem.Text = employee.EmployeeId
                listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.ToString))
                listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.Department))
                listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.SubDepartment))
                listViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(listViewItem, employee.EmailAddress))
                result.Add(listViewItem)
            Next
        End If
        Return result
    End Function
#End Region
#End Region

#Region "Helpers"
    ''' <summary>
    ''' Shared by Cancel and UpdateTeamMember: clear the task's selection, then send the close
    ''' events.
    ''' </summary>
    Private Sub CloseView()
        Task.ClearSelection()
        SendFormClosing()
    End Sub

    ''' <summary>
    ''' ClosedViewEvent is dispatched before SubEditorOpenedEvent(True).
    ''' </summary>
    Private Sub SendFormClosing()
        SendClosedViewEvent()
        SendSubEditorOpenedEvent(True)
    End Sub

    ''' <summary>
    ''' Each call builds a new SubEditorOpenedEvent carrying the flag: False from the constructor,
    ''' True from SendFormClosing.
    ''' </summary>
    Private Sub SendSubEditorOpenedEvent(ByVal enabled As Boolean)
        DispatcherSubEditorOpenedEvent.SendSubEditorOpenedEvent(Me, New SubEditorOpenedEvent(enabled))
    End Sub
#End Region

#Region "Properties"
    Private Property CurrentView() As IViewFormTeamMemberEditor
        Get
            Return m_View
        End Get
        Set(ByVal value As IViewFormTeamMemberEditor)
            m_View = value
        End Set
    End Property

    Private Property Task() As TaskTeamMember
        Get
            Return m_Task
        End Get
        Set(ByVal value As TaskTeamMember)
            m_Task = value
        End Set
    End Property
#End Region
End Class
