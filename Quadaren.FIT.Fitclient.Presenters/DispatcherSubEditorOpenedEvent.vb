''' <summary>
''' Static relay forwarding SubEditorOpenedEvent arguments unchanged to every handler of the shared
''' SubEditorOpened event.
''' </summary>
Public Class DispatcherSubEditorOpenedEvent

    ' Declare the event
    Public Shared Event SubEditorOpened(ByVal sender As Object, ByVal e As SubEditorOpenedEvent)

    Public Shared Sub SendSubEditorOpenedEvent(ByVal sender As Object, ByVal e As SubEditorOpenedEvent)
        RaiseEvent SubEditorOpened(sender, e)
    End Sub

End Class
