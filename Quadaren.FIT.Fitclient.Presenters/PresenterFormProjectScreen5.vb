''' <summary>
''' Connects a project screen's view to the revision held by the shared
''' `Business.TaskProjectProposalRevision.Instance`. The view's five text fields (preconditions,
''' constraints, dependencies, risk and support) are written straight into the current selection,
''' one method per field. The constructor subscribes to the shared refresh-on-save and closed-view
''' dispatchers. After a save, the view is redrawn from the current selection. When a
''' `PresenterFormProjectEditor` closes, both subscriptions are dropped. Failures are re-raised as a
''' plain `Exception` that carries only the message.
''' </summary>
Public Class PresenterFormProjectScreen5

#Region "Properties"
    Private Property View() As IViewProjectScreen5
#End Region

#Region "Constructor"

    Sub New(ByVal view As IViewProjectScreen5)
        Me.View = view
        ' The dispatcher keeps a reference to this presenter until `ClosedView` removes it, so the
        ' presenter keeps reacting to saves for as long as its editor is open.
        AddHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf Me.RefreshViewOnSave
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
    End Sub

#End Region

#Region "Public Methods"

    Public Sub SendChangedViewEvent()
        Try
            ' The screen description is looked up by the view's name. If the lookup returns
            ' `Nothing`, reading `.Description` throws, and the catch turns that into a plain
            ' `Exception`.
            DispatcherChangedViewEvent.SendChangedViewEvent(Me, _
            New ChangedViewEvent(View.GetText, Business.TaskFormDescription.Instance.GetDescriptionByFormName(View.GetName()).Description))
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub RequestSelection()
        Try
            View.UpdateView(Business.TaskProjectProposalRevision.Instance.GetSelection())
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdatePreconditions(ByVal preconditions As String)
        Try
            Business.TaskProjectProposalRevision.Instance.UpdatePreconditions(preconditions)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdateConstraints(ByVal constraints As String)
        Try
            Business.TaskProjectProposalRevision.Instance.UpdateConstraints(constraints)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdateDependencies(ByVal dependencies As String)
        Try
            Business.TaskProjectProposalRevision.Instance.UpdateDependencies(dependencies)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdateRisk(ByVal risk As String)
        Try
            Business.TaskProjectProposalRevision.Instance.UpdateRisk(risk)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public Sub UpdateSupport(ByVal support As String)
        Try
            Business.TaskProjectProposalRevision.Instance.UpdateSupport(support)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    Public ReadOnly Property IsEditable() As Boolean
        Get
            Return Business.TaskProjectProposalRevision.Instance.IsEditable
        End Get
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' A screen lives as long as its project editor: when the editor closes, this presenter leaves
    ''' the shared dispatchers.
    ''' </summary>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        ' The exact type is compared, so only a `PresenterFormProjectEditor` itself detaches this
        ' screen. A closing role editor or a subclass of the editor leaves the subscriptions in
        ' place.
        If sender.GetType Is GetType(PresenterFormProjectEditor) Then
            RemoveHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf Me.RefreshViewOnSave
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
        End If
    End Sub

    Private Sub RefreshViewOnSave(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)
        ' There is no `Try` here, so a failure while reloading reaches whoever raised the save
        ' event, with its original type intact.
        View.UpdateView(Business.TaskProjectProposalRevision.Instance.GetSelection)
    End Sub

#End Region

#Region "Private Methods"

    Private Sub ThrowException(ByVal exception As Exception)
        ' The new exception keeps only the message. The original type, stack trace and inner
        ' exception are lost.
        Throw New Exception(exception.Message)
    End Sub

#End Region

End Class
