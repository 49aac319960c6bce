''' <summary>
''' Presents a milestone dialog tied to one work package. Edits go to the presenter's own
''' TaskMilestone instance, and UpdateMilestone writes the selection into the
''' TaskProjectProposalRevision singleton before closing. Opening sends a sub-editor event with
''' False. Every close sends the closed-view event, then a sub-editor event with True. Cancel and
''' UpdateMilestone clear the task's selection first, while Apply closes without clearing or storing
''' anything.
''' </summary>
Public Class PresenterFormMilestoneEditor

    Public Sub New(ByVal view As IViewFormMilestoneEditor, ByVal workPackageId As Integer)

        Me.View = view
        Task = New Business.TaskMilestone(workPackageId)
        SendSubEditorOpenedEvent(False)

    End Sub

    Public Sub Apply()

        SendFormClosing()

    End Sub

    Public Sub Cancel()

        CloseView()

    End Sub

    Public Sub SetSelection(ByVal milestone As Business.DataHolders.Milestone)

        Task.Add(milestone)

    End Sub

    Public Sub UpdateName(ByVal name As String)

        Task.UpdateName(name)

    End Sub

    Public Sub UpdateDescription(ByVal description As String)

        Task.UpdateDescription(description)

    End Sub

    Public Sub UpdateBeginDate(ByVal startDate As Date)

        Task.UpdateBeginDate(startDate)

    End Sub

    Public Sub UpdateEndDate(ByVal endDate As Date)

        Task.UpdateEndDate(endDate)

    End Sub

    Public Sub SendChangedViewEvent()

        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))

    End Sub

    Public Sub UpdateMilestone()

        Business.TaskProjectProposalRevision.Instance.AddOrUpdateMilestone(Task.WorkPackageId, Task.GetSelection)
        CloseView()

    End Sub

    Private Sub CloseView()

        Task.ClearSelection()
        SendFormClosing()

    End Sub

    Private Sub SendFormClosing()

        SendClosedViewEvent()
        ' This is sent after the closed-view event, so listeners learn of the close before the
        ' flag turns True.
        SendSubEditorOpenedEvent(True)

    End Sub

    Private Sub SendClosedViewEvent()

        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)

    End Sub

    Private Sub SendSubEditorOpenedEvent( _
    ByVal enabled As Boolean)

        DispatcherSubEditorOpenedEvent.SendSubEditorOpenedEvent(Me, _
        New SubEditorOpenedEvent(enabled))

    End Sub

    Private Property View() As IViewFormMilestoneEditor

    Private Property Task() As Business.TaskMilestone

End Class
