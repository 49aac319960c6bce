' Static relay for Role editor requests: callers pass an OpenEditorViewEvent of Role, and each
' handler attached to OpenRoleEditorView receives it synchronously.
Imports Quadaren.Fit.Fitclient.Business.DataHolders

Public Class DispatcherOpenRoleEditorViewEvent

    ' Declare the event
    Public Shared Event OpenRoleEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.Role))

    Public Shared Sub SendOpenRoleEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.Role))
        RaiseEvent OpenRoleEditorView(sender, e)
    End Sub
End Class
