' Static relay for ProjectProposalRevision editor requests; SendOpenProjectEditorViewEvent only
' raises the shared event, so all behaviour lives in the subscribers.
Imports Quadaren.Fit.Fitclient.Business.DataHolders

Public Class DispatcherOpenProjectEditorViewEvent

    ' Declare the event
    Public Shared Event OpenProjectEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of ProjectProposalRevision))

    Public Shared Sub SendOpenProjectEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of ProjectProposalRevision))
        RaiseEvent OpenProjectEditorView(sender, e)
    End Sub

End Class
