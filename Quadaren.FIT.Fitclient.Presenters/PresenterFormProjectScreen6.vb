''' <summary>
''' Backs a document screen with a `Business.TaskWord` that belongs to this presenter alone and is
''' created once per presenter. Saving and previewing go through that instance. The change listing
''' comes from the shared `TaskDiff` singleton. Unlike the other project screens, this one
''' subscribes to no dispatcher.
''' </summary>
Public Class PresenterFormProjectScreen6

#Region "Properties"
    Private Property View() As IViewProjectScreen6
    Private Property Task() As Business.TaskWord
    Public ReadOnly Property IsEditable() As Boolean
        Get
            ' Editing is allowed only when the current selection points to an earlier revision. A
            ' first revision, whose `PreviousRevisionId` has no value, stays read-only.
            Return Business.TaskProjectProposalRevision.Instance.GetSelection.PreviousRevisionId.HasValue
        End Get
    End Property
#End Region

#Region "Constructor"
    Sub New(ByVal view As IViewProjectScreen6)
        Me.View = view
        Task = New Business.TaskWord
    End Sub
#End Region

#Region "Public Methods"
    Public Sub Save(ByVal filename As String)
        ' This call is not wrapped, so failures from `TaskWord.Save` arrive with their own type
        ' rather than being rewrapped like the preview's.
        Task.Save(filename)
    End Sub

    Public Function GetPreview() As String
        Try
            Return Task.GetPreview()
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Function

    Public Function ShowChanges() As String
        Try
            Return Business.TaskDiff.Instance.ShowChanges()
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Function
#End Region

#Region "Public Events"

    Public Sub RequestSelection()
        Try
            View.UpdateView()
        Catch ex As Exception
            ThrowException(ex)
        End Try
    End Sub

#End Region

#Region "Private Methods"

    Public Sub SendChangedViewEvent()
        ' Unlike in the other screens, a failed description lookup here is not rewrapped and
        ' propagates as thrown.
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, _
            New ChangedViewEvent(View.GetText, Business.TaskFormDescription.Instance.GetDescriptionByFormName(View.GetName()).Description))
    End Sub

    Private Sub ThrowException(ByVal exception As Exception)
        Throw New Exception(exception.Message)
    End Sub

#End Region

End Class
