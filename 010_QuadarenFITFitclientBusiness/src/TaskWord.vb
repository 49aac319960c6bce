Public Class TaskWord

    Public Sub Save(ByVal filename As String)
        Throw New NotImplementedException()
    End Sub

    Public Function GetPreview() As String
        Throw New NotImplementedException()
    End Function

End Class
