''' <summary>
''' Revision statuses. A creator drafts a revision and hands it in for review; the auditor
''' reviews it and releases or rejects it, after which it is read-only.
''' </summary>
Public Class TaskRevisionStatus

    Public Const DRAFT As String = "Draft"
    Public Const REVIEW As String = "Review"
    Public Const REJECTED As String = "Rejected"
    Public Const RELEASED As String = "Released"

    Public Shared ReadOnly Instance As New TaskRevisionStatus

    Private Sub New()
    End Sub

    Public Function GetAllRevisionStatuses() As IList(Of RevisionStatus)
        Return Repository.Read(Function(session) Repository.DaoFactory.RevisionStatusDao.GetAllRevisionStatuses(session))
    End Function

    Public Function GetRevisionStatusByName(ByVal name As String) As RevisionStatus
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.RevisionStatusDao.GetRevisionStatusByName(session, name)))
    End Function

    Public Function IsReadOnly(ByVal revision As ProjectProposalRevision) As Boolean
        Dim name As String = revision.RevisionInformation.RevisionStatus.Name
        Return name = REJECTED OrElse name = RELEASED
    End Function

    Public Function IsReviewing(ByVal revision As ProjectProposalRevision) As Boolean
        Return revision.RevisionInformation.RevisionStatus.Name = REVIEW
    End Function

End Class
