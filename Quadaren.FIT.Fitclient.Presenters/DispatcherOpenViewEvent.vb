''' <summary>
''' Static relay that raises the shared OpenView event with the caller's named-view arguments.
''' </summary>
Public Class DispatcherOpenViewEvent

    ' Declare the event
    Public Shared Event OpenView(ByVal sender As Object, ByVal e As OpenViewEvent)

    Public Shared Sub SendOpenViewEvent(ByVal sender As Object, ByVal e As OpenViewEvent)
        RaiseEvent OpenView(sender, e)
    End Sub

End Class
