''' <summary>
''' Static relay: SendChangedViewEvent forwards its sender and arguments unchanged to every handler
''' of the shared ChangedView event.
''' </summary>
Public Class DispatcherChangedViewEvent

    ' Declare the event
    Public Shared Event ChangedView(ByVal sender As Object, ByVal e As ChangedViewEvent)

    Public Shared Sub SendChangedViewEvent(ByVal sender As Object, ByVal e As ChangedViewEvent)
        RaiseEvent ChangedView(sender, e)
    End Sub

End Class
