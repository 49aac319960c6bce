''' <summary>
''' Contract for types that expose a read-write integer Id.
''' </summary>
Public Interface IIdentifier
    Property Id() As Integer
End Interface
