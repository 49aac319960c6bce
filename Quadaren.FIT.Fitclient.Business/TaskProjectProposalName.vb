''' <summary>
''' Lists all project proposal names through Repository, each call in its own session; the single
''' shared Instance serves every caller.
''' </summary>
Public Class TaskProjectProposalName

    Public Shared ReadOnly Instance As New TaskProjectProposalName

    Private Sub New()
    End Sub

    Public Function GetAllProjectProposalNames() As IList(Of ProjectProposalName)
        Return Repository.Read(Function(session) Repository.DaoFactory.ProjectProposalNameDao.GetAllProjectProposalNames(session))
    End Function

End Class
