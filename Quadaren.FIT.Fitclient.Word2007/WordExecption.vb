''' <summary>
''' A failure of the Word export or preview, as IoWord reports it.
''' </summary>
<Serializable()> _
Public Class WordExecption
    Inherits Exception

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
End Class
