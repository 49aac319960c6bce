Public Class TaskMail

    Public Shared ReadOnly Instance As New TaskMail

    Private Sub New()
    End Sub

    Public Sub SendMail(ByVal revision As ProjectProposalRevision)
    End Sub

End Class
