''' <summary>
''' Reads employees from the store through Repository, each call in a session of its own; the single
''' shared Instance serves the pickers, and GetEmployee resolves an id to its employee or Nothing.
''' </summary>
Public Class TaskEmployee

    Public Shared ReadOnly Instance As New TaskEmployee

    Private Sub New()
    End Sub

    Public Function GetAllEmployees() As IList(Of Employee)
        Return Repository.Read(Function(session) Repository.DaoFactory.EmployeeDao.GetAllEmployees(session))
    End Function

    ''' <summary>
    ''' The employee with this id, or Nothing.
    ''' </summary>
    Friend Function GetEmployee(ByVal employeeId As String) As Employee
        ' Skips the store when there is no id.
        If employeeId Is Nothing Then
            Return Nothing
        End If
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.EmployeeDao.GetEmployeeForEmployeeID(session, employeeId)))
    End Function

End Class
