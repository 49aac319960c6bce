Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Presenters.CustomControls

''' <summary>
''' Lists every stored form description and opens the editor for one of them through a
''' dispatcher event.
''' </summary>
Public Class PresenterFormPartDescriptionOverview

#Region " Properties "
    ''' <summary>
    ''' Parent view
    ''' </summary>
    Private m_View As IViewFormPartDescriptionOverview

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Presenter of PresenterFormPartDescriptionOverview
    ''' </summary>
    ''' <param name="view"></param>
    Public Sub New(ByVal view As IViewFormPartDescriptionOverview)
        Me.View = view
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Requests all part descriptions from business and sends them to the view. 
    ''' </summary>
    Public Sub RequestAllPartDescriptions()
        Try
            ' The list is cleared first so repeated calls don't append duplicate rows.
            Me.View.ClearExtendedListViewPartDescription()
            Dim partDescriptions As IList(Of FormDescription) = TaskFormDescription.Instance.GetAllFormDescriptions
            ' When Nothing comes back, the list stays empty but the view is still updated.
            If partDescriptions IsNot Nothing Then
                For Each partDescription As FormDescription In partDescriptions
                    Dim lvi As FourStateListViewItem = New FourStateListViewItem()
                    lvi.Text = partDescription.FormName
                    ' Tag holds the description Id, the value Remove and
                    ' ShowPartDescriptionEditor take.
                    lvi.Tag = partDescription.Id
                    lvi.SubItems.Add(New ListViewItem.ListViewSubItem(lvi, partDescription.Description))
                    Me.View.AddToExtendedListViewPartDescription(lvi)
                Next
            End If
            Me.View.UpdateView()
        Catch ex As Exception
            ' The new exception keeps the message and the original's inner exception, but not
            ' the original exception itself.
            Throw New Exception(ex.Message, ex.InnerException)
        End Try
    End Sub

    ''' <summary>
    ''' Remove the part description with the given ID
    ''' </summary>
    ''' <param name="id">ID of the part description to be removed</param>
    Public Sub Remove(ByVal id As Integer)
        Try
            Quadaren.FIT.Fitclient.Business.TaskFormDescription.Instance.Remove(id)
        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub Close()
        ' The overview is done with, so it leaves the shared dispatcher before it says so.
        RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf Me.ClosedView
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, New ClosedViewEvent())
    End Sub

    Public Sub ShowPartDescriptionEditor(ByVal id As Integer)
        Dim selectedPartDesciption As FormDescription = TaskFormDescription.Instance.GetDescriptionById(id)
        ' The event name must equal PART_DESCRIPTION_EDITOR, the only name the parent
        ' presenter's Select Case acts on.
        DispatcherOpenPartDescriptionEditorViewEvent.SendOpenPartDescriptionEditorViewEvent(Me, New OpenEditorViewEvent(Of FormDescription)(PresenterFormPartDescription.PART_DESCRIPTION_EDITOR, selectedPartDesciption))
    End Sub

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(Me.View.GetText, Nothing))
    End Sub
#End Region

#Region " Private "
    ''' <summary>
    ''' When the part description editor is closed update the view
    ''' </summary>
    ''' <param name="sender">Sender type must be PresenterFormPartDescriptionEditor.</param>
    ''' <param name="e">Not used.</param>
    Private Sub ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)
        ' Only closes from the editor refresh the view. Close on this presenter sends its own
        ' type and is ignored here.
        If sender.GetType Is GetType(PresenterFormPartDescriptionEditor) Then
            Me.View.UpdateView()
        End If
    End Sub
#End Region

#Region " Accessors "

    Private Property View() As IViewFormPartDescriptionOverview
        Get
            Return Me.m_View
        End Get
        Set(ByVal value As IViewFormPartDescriptionOverview)
            Me.m_View = value
        End Set
    End Property

#End Region

End Class
