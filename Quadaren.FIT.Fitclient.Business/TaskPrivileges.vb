Public Class TaskPrivileges

    ''' <summary>
    ''' The employee's privileges, or Nothing when none are stored.
    ''' </summary>
    Public Function GetPrivilegesForEmployeeID(ByVal employeeId As String) As Privileges
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.PrivilegesDao.GetPrivilegesByEmployeeId(session, employeeId)))
    End Function

End Class
