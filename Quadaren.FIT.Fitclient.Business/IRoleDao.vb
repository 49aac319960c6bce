''' <summary>
''' Reads, stores and removes roles within a caller's session; each lookup, by id or name, returns a
''' list.
''' </summary>
Public Interface IRoleDao
    Function GetAllRoles(ByVal session As ISessionDao) As IList(Of Role)
    Function GetRoleById(ByVal session As ISessionDao, ByVal id As Integer) As IList(Of Role)
    Function GetRoleByName(ByVal session As ISessionDao, ByVal name As String) As IList(Of Role)
    Sub Remove(ByVal session As ISessionDao, ByVal role As Role)
    Sub Save(ByVal session As ISessionDao, ByVal role As Role)
End Interface
