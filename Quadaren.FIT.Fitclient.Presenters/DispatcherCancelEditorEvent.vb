''' <summary>
''' Static relay for CancelEditor; with no attached handlers, RaiseEvent does nothing, so sending is
''' harmless before anyone subscribes.
''' </summary>
Public Class DispatcherCancelEditorEvent

    ' Declare the event
    Public Shared Event CancelEditor(ByVal sender As Object, ByVal e As CancelEditorEvent)

    Public Shared Sub SendCancelEditorEvent(ByVal sender As Object, ByVal e As CancelEditorEvent)
        RaiseEvent CancelEditor(sender, e)
    End Sub

End Class
