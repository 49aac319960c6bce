''' <summary>
''' Reads stored revision statuses within a caller's session, all of them or looked up by id or
''' name.
''' </summary>
Public Interface IRevisionStatusDao
    Function GetAllRevisionStatuses(ByVal session As ISessionDao) As IList(Of RevisionStatus)
    Function GetRevisionStatusById(ByVal session As ISessionDao, ByVal id As Integer) As IList(Of RevisionStatus)
    Function GetRevisionStatusByName(ByVal session As ISessionDao, ByVal name As String) As IList(Of RevisionStatus)
End Interface
