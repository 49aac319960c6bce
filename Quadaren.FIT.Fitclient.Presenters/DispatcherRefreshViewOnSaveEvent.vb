''' <summary>
''' Static relay that raises the shared RefreshViewOnSave event, whose argument type carries no data
''' of its own.
''' </summary>
Public Class DispatcherRefreshViewOnSaveEvent

    ' Declare the event
    Public Shared Event RefreshViewOnSave(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)

    Public Shared Sub SendRefreshViewOnSaveEvent(ByVal sender As Object, ByVal e As RefreshViewOnSaveEvent)
        RaiseEvent RefreshViewOnSave(sender, e)
    End Sub
End Class
