''' <summary>
''' Static relay whose Send method raises the shared ClosedView event for all attached handlers, one
''' after another.
''' </summary>
Public Class DispatcherClosedViewEvent

    ' Declare the event
    Public Shared Event ClosedView(ByVal sender As Object, ByVal e As ClosedViewEvent)

    Public Shared Sub SendClosedViewEvent(ByVal sender As Object, ByVal e As ClosedViewEvent)
        RaiseEvent ClosedView(sender, e)
    End Sub

End Class
