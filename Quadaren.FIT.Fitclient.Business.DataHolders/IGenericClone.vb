''' <summary>
''' Contract for copying an instance of T that is passed in, rather than the receiver itself.
''' </summary>
Public Interface IGenericClone(Of T)
    Function Clone(ByVal instance As T) As T
End Interface
