' Static relay for WorkPackage editor requests; raising with no subscribers does nothing, and
' subscribers stay attached to the shared event until RemoveHandler detaches them.
Imports Quadaren.Fit.Fitclient.Business.DataHolders

Public Class DispatcherOpenWorkPackageEditorViewEvent

    ' Declare the event
    Public Shared Event OpenWorkPackageEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.WorkPackage))

    Public Shared Sub SendOpenWorkPackageEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.WorkPackage))
        RaiseEvent OpenWorkPackageEditorView(sender, e)
    End Sub
End Class
