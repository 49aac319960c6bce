' Static relay for TeamMember editor requests: SendOpenTeamMemberEditorViewEvent raises the shared
' event, and attached handlers run in turn before the call returns.
Imports Quadaren.Fit.Fitclient.Business.DataHolders

Public Class DispatcherOpenTeamMemberEditorViewEvent

    ' Declare the event
    Public Shared Event OpenTeamMemberEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.TeamMember))

    Public Shared Sub SendOpenTeamMemberEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.TeamMember))
        RaiseEvent OpenTeamMemberEditorView(sender, e)
    End Sub

End Class
