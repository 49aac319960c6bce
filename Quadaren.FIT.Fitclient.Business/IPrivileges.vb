''' <summary>
''' Reads an employee's stored privileges, as a list, within a session.
''' </summary>
Public Interface IPrivileges
    Function GetPrivilegesByEmployeeId(ByVal session As ISessionDao, ByVal employeeId As String) As IList(Of Privileges)
End Interface
