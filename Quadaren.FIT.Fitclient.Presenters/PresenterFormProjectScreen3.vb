Imports Quadaren.FIT.Fitclient.Business

''' <summary>
''' Handles all application side logic of View for Project screen 3 (analysis)
''' </summary>
Public Class PresenterFormProjectScreen3

#Region "CTOR"

    ''' <summary>
    ''' Constructor of class
    ''' </summary>
    Public Sub New(ByVal view As IViewProjectScreen3)
        ' The handler is added to a dispatcher event reached through its type, so this presenter
        ' reloads its view after every save that raises it.
        Me.ScreenView = view

        'Handlers
        AddHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf RefreshViewOnSave
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView

    End Sub

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' Sends ChangedViewEvent, to set proper Help, etc.
    ''' </summary>
    Public Sub SendChangedViewEvent()
        ' Not wrapped in Try, so a failed description lookup reaches the caller with its own
        ' exception type.
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(Me.ScreenView.GetText, TaskFormDescription.Instance.GetDescriptionByFormName(ScreenView.GetName).Description))
    End Sub

    ''' <summary>
    ''' Requests current selection
    ''' </summary>
    Public Sub RequestSelection()
        Try
            ScreenView.UpdateView(TaskProjectProposalRevision.Instance.GetSelection())
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update objectifs
    ''' </summary>
    Public Sub UpdateObjectifs(ByVal text As String)
        Try
            ' Each Update method passes the text unchanged to the business layer.
            TaskProjectProposalRevision.Instance.UpdateObjectifs(text)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update cost
    ''' </summary>
    Public Sub UpdateCost(ByVal text As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateCost(text)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update benefits
    ''' </summary>
    Public Sub UpdateBenefits(ByVal text As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateBenefits(text)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update alignation
    ''' </summary>
    Public Sub UpdateAlignation(ByVal text As String)
        Try
            TaskProjectProposalRevision.Instance.UpdateAlignation(text)
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Returns whether the project is editable or not
    ''' </summary>
    ReadOnly Property IsEditable() As Boolean
        Get
            ' Asked from the business layer on every read. Nothing is cached here.
            Return TaskProjectProposalRevision.Instance.IsEditable()
        End Get
    End Property

#End Region

#Region "Private functionality"

    ''' <summary>
    ''' A screen lives as long as its project editor: when the editor closes, this presenter leaves
    ''' the shared dispatchers.
    ''' </summary>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        If sender.GetType Is GetType(PresenterFormProjectEditor) Then
            RemoveHandler DispatcherRefreshViewOnSaveEvent.RefreshViewOnSave, AddressOf RefreshViewOnSave
            RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        End If
    End Sub

    ''' <summary>
    ''' Not wrapped in Try, so a failure here goes to whoever raised the save event.
    ''' </summary>
    Private Sub RefreshViewOnSave(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)
        ScreenView.UpdateView(TaskProjectProposalRevision.Instance.GetSelection())
    End Sub

    ''' <summary>
    ''' Rewraps as a plain Exception. Only the message survives, and the original type, stack trace
    ''' and inner exception are dropped.
    ''' </summary>
    Private Sub ThrowException(ByVal sourceException As Exception)
        Throw New Exception(sourceException.Message)
    End Sub

#End Region

#Region "Properties"

    Private m_View As IViewProjectScreen3
    Private Property ScreenView() As IViewProjectScreen3
        Get
            Return m_View
        End Get
        Set(ByVal value As IViewProjectScreen3)
            m_View = value
        End Set
    End Property

#End Region

End Class
