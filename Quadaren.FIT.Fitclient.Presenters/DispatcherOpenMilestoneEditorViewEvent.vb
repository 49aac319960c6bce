''' <summary>
''' Static relay for Milestone editor requests; handlers attached to a shared event stay referenced
''' until removed with RemoveHandler, independent of any instance.
''' </summary>
Public Class DispatcherOpenMilestoneEditorViewEvent
    ' Declare the event
    Public Shared Event OpenMilestoneEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.Milestone))

    Public Shared Sub SendOpenMilestoneEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.Milestone))
        RaiseEvent OpenMilestoneEditorView(sender, e)
    End Sub
End Class
