''' <summary>
''' Contract for types that can return an independent copy of themselves, typed as T.
''' </summary>
Public Interface IDeepClone(Of T)
    Function DeepClone() As T
End Interface
