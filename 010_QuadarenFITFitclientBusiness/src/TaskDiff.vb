Public Class TaskDiff

    Public Shared ReadOnly Instance As New TaskDiff

    Private Sub New()
    End Sub

    Public Function ShowChanges() As String
        Throw New NotImplementedException()
    End Function

End Class
