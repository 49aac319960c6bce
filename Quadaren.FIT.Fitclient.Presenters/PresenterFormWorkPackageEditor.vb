' Edits one work package the same way PresenterFormTeamMemberEditor edits a member. A
' TaskWorkPackage belonging to this presenter receives the selection and the field updates.
' UpdateWorkPackage writes the selection into the shared revision and closes, Apply closes without
' writing, and Cancel clears the selection and closes. The responsible combo is filled from the
' team members of the revision's GetSelection. SubEditorOpenedEvent(False) goes out on creation,
' and SubEditorOpenedEvent(True) follows ClosedViewEvent on each close.
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Class PresenterFormWorkPackageEditor

    'Presents: WorkPackageEditor

#Region "Members"
    Private m_View As IViewFormWorkPackageEditor
    Private m_Task As TaskWorkPackage
#End Region

#Region "Constructor"
    Public Sub New(ByVal view As IViewFormWorkPackageEditor)
        CurrentView = view
        Task = New TaskWorkPackage()
        SendSubEditorOpenedEvent(False)
    End Sub
#End Region

#Region "FormCommands"
    ''' <summary>
    ''' Closes without writing to the revision and without clearing the task's selection.
    ''' </summary>
    Public Sub Apply()
        SendFormClosing()
    End Sub

    Public Sub Cancel()
        CloseView()
    End Sub
#End Region

#Region "Actions"
    Public Sub SetSelection(ByVal workPackage As DataHolders.WorkPackage)
        Task.Add(workPackage)
    End Sub

    Public Sub UpdateName(ByVal name As String)
        Task.UpdateName(name)
    End Sub

    Public Sub UpdateEstimatedTime(ByVal estimatedTime As String)
        Task.UpdateEstimatedTime(estimatedTime)
    End Sub

    ''' <summary>
    ''' Id and name travel together as strings; the combo rows built in RequestAllTeamMembers carry
    ''' the employee id as Text and the name in sub-item 1, with no Tag.
    ''' </summary>
    Public Sub UpdateResponsible(ByVal responsibleId As String, ByVal responsibleName As String)
        Task.UpdateResponsible(responsibleId, responsibleName)
    End Sub

    Public Sub UpdateDueDate(ByVal dueDate As Date)
        Task.UpdateDueDate(dueDate)
    End Sub

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(CurrentView.GetText, Nothing))
    End Sub

    Public Sub RequestAllTeamMembers()
        Try
            CurrentView.ClearListViewComboBoxResponsible()
            ' Reads the team members from GetSelection rather than
            ' GetCurrentProjectProposalRevision, which PresenterFormTiming_Team uses. With no team
            ' members the combo stays empty and UpdateResposible still runs.
            If TaskProjectProposalRevision.Instance.GetSelection.TeamMembers Is Nothing = False Then
                For Each teamMember As TeamMember In TaskProjectProposalRevision.Instance.GetSelection.TeamMembers
                    Dim fourstateListViewItem As New CustomControls.FourStateListViewItem
                    fourstateListViewItem.Text = teamMember.EmployeeId
                    fourstateListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem(fourstateListViewItem, teamMember.EmployeeName))
                    CurrentView.AddToListViewComboBoxResponsible(fourstateListViewItem)
                Next
            End If
            CurrentView.UpdateResposible()
        Catch exception As Exception
            Throw New Exception(exception.Message, exception.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' GetSelection must run before CloseView, which clears the task's selection.
    ''' </summary>
    Public Sub UpdateWorkPackage()
        TaskProjectProposalRevision.Instance.AddOrUpdateWorkPackage(Task.GetSelection())
        CloseView()
    End Sub
#End Region

#Region "Helpers"
    Private Sub CloseView()
        Task.ClearSelection()
        SendFormClosing()
    End Sub

    Private Sub SendFormClosing()
        SendClosedViewEvent()
        SendSubEditorOpenedEvent(True)
    End Sub

    Private Sub SendClosedViewEvent()
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)
    End Sub

    Private Sub SendSubEditorOpenedEvent(ByVal enabled As Boolean)
        DispatcherSubEditorOpenedEvent.SendSubEditorOpenedEvent(Me, New SubEditorOpenedEvent(enabled))
    End Sub
#End Region

#Region "Properties"
    Private Property CurrentView() As IViewFormWorkPackageEditor
        Get
            Return m_View
        End Get
        Set(ByVal value As IViewFormWorkPackageEditor)
            m_View = value
        End Set
    End Property

    Private Property Task() As TaskWorkPackage
        Get
            Return m_Task
        End Get
        Set(ByVal value As TaskWorkPackage)
            m_Task = value
        End Set
    End Property
#End Region
End Class
