''' <summary>
''' A failure of the store, as the DAOs report it.
''' </summary>
<Serializable()> _
Public Class RepositoryException
    Inherits Exception

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
End Class
