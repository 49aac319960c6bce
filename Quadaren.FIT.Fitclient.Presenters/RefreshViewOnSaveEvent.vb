''' <summary>
''' Event data with no payload; only its type signals the refresh request.
''' </summary>
Public Class RefreshViewOnSaveEvent
    Inherits EventArgs

End Class
