''' <summary>
''' Reads employees within a caller's session; the lookup by id returns a list.
''' </summary>
Public Interface IEmployeeDao
    Function GetAllEmployees(ByVal session As ISessionDao) As IList(Of Employee)
    Function GetEmployeeForEmployeeID(ByVal session As ISessionDao, ByVal employeeID As String) As IList(Of Employee)
End Interface
