''' <summary>
''' Static relay: any code calls SendAuditorCanSaveEvent, and every handler attached to the shared
''' AuditorCanSave event receives the arguments unchanged.
''' </summary>
Public Class DispatcherAuditorCanSaveEvent

    ' Declare the event
    Public Shared Event AuditorCanSave(ByVal sender As Object, ByVal e As AuditorCanSaveEvent)

    Public Shared Sub SendAuditorCanSaveEvent(ByVal sender As Object, ByVal e As AuditorCanSaveEvent)
        RaiseEvent AuditorCanSave(sender, e)
    End Sub

End Class
