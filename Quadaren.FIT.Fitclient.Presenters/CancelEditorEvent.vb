''' <summary>
''' Event data with no payload; the type alone tells handlers what happened.
''' </summary>
Public Class CancelEditorEvent
    Inherits EventArgs

End Class
