''' <summary>
''' Employee that the pickers of the editor screens list. Active is empty for an employee still in service.
''' </summary>
<Serializable()> _
Public Class Employee
    Private m_EmployeeId As String
    Private m_Name As String
    Private m_Department As String
    Private m_SubDepartment As String
    Private m_EmailAddress As String
    Private m_Active As String

    ''' <summary>
    ''' The key TaskEmployee.GetEmployee looks up; the EmployeeId of a revision's Creator and
    ''' Auditor refer to it.
    ''' </summary>
    Overridable Property EmployeeId() As String
        Get
            Return m_EmployeeId
        End Get
        Set(ByVal value As String)
            m_EmployeeId = value
        End Set
    End Property

    Overridable Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Overridable Property Department() As String
        Get
            Return m_Department
        End Get
        Set(ByVal value As String)
            m_Department = value
        End Set
    End Property

    Overridable Property SubDepartment() As String
        Get
            Return m_SubDepartment
        End Get
        Set(ByVal value As String)
            m_SubDepartment = value
        End Set
    End Property

    ''' <summary>
    ''' TaskMail.SendMail adds this address only when it is neither Nothing nor empty, so an
    ''' employee without one gets no mail.
    ''' </summary>
    Overridable Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal value As String)
            m_EmailAddress = value
        End Set
    End Property

    Overridable Property Active() As String
        Get
            Return m_Active
        End Get
        Set(ByVal value As String)
            m_Active = value
        End Set
    End Property

    ''' <summary>
    ''' The name the screens show.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' TaskProjectProposalRevision.GetEmployeeName copies this value into the EmployeeName of a
        ' revision's creator or auditor, so what Name holds is what those revisions show.
        Return Name
    End Function

End Class
