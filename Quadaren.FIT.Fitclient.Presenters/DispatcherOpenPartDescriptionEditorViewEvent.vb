''' <summary>
''' Static relay for FormDescription editor requests: the typed OpenEditorViewEvent passes straight
''' to every handler of the shared OpenPartDescriptionEditorView event.
''' </summary>
Public Class DispatcherOpenPartDescriptionEditorViewEvent

    ' Declare the event
    Public Shared Event OpenPartDescriptionEditorView(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.FormDescription))

    Public Shared Sub SendOpenPartDescriptionEditorViewEvent(ByVal sender As Object, ByVal e As OpenEditorViewEvent(Of Quadaren.Fit.Fitclient.Business.DataHolders.FormDescription))
        RaiseEvent OpenPartDescriptionEditorView(sender, e)
    End Sub
End Class
