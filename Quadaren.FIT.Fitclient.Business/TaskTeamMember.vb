''' <summary>
''' The team member open in its editor: Add selects a copy, the Update members change it.
''' </summary>
Public Class TaskTeamMember

    Private m_Selection As TeamMember

    ''' <summary>
    ''' An editor opened without a team member edits a new one.
    ''' </summary>
    Public Function GetSelection() As TeamMember
        If m_Selection Is Nothing Then
            m_Selection = New TeamMember
        End If
        Return m_Selection
    End Function

    Public Sub Add(ByVal teamMember As TeamMember)
        m_Selection = teamMember.DeepClone()
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub UpdateEmployeeID(ByVal employeeId As String)
        GetSelection().EmployeeId = employeeId
    End Sub

    Public Sub UpdateEmployeeName(ByVal employeeName As String)
        GetSelection().EmployeeName = employeeName
    End Sub

    Public Sub UpdateDepartment(ByVal department As String)
        GetSelection().Department = department
    End Sub

    Public Sub UpdateSubDepartment(ByVal subDepartment As String)
        GetSelection().SubDepartment = subDepartment
    End Sub

    Public Sub UpdateEmailAddress(ByVal emailAddress As String)
        GetSelection().EmailAddress = emailAddress
    End Sub

    Public Sub UpdateReportTo(ByVal reportTo As TeamMember)
        GetSelection().ReportTo = reportTo
    End Sub

    Public Sub UpdateRole(ByVal role As Role)
        GetSelection().Role = role
    End Sub

End Class
