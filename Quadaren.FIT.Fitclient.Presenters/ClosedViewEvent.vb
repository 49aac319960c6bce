''' <summary>
''' Event data with no payload; the type alone marks the view-closed notification.
''' </summary>
Public Class ClosedViewEvent
    Inherits EventArgs

End Class
