''' <summary>
''' What the program knows about its run: the signed-in user, the application's name and version,
''' the development flag and the user's privileges. The program's start sets them.
''' </summary>
Public Class TaskInformation

    Public Shared ReadOnly Instance As New TaskInformation

    Private m_Privileges As Privileges

    Private Sub New()
    End Sub

    Public Property UserId() As String

    Public Property ApplicationName() As String

    Public Property ApplicationVersion() As String

    Public Property IsDevelopment() As Boolean

    Public WriteOnly Property SetPrivileges() As Privileges
        Set(ByVal value As Privileges)
            m_Privileges = value
        End Set
    End Property

    ''' <summary>
    ''' False for a user without stored privileges.
    ''' </summary>
    Public ReadOnly Property IsAdmin() As Boolean
        Get
            Return m_Privileges IsNot Nothing AndAlso m_Privileges.IsAdmin
        End Get
    End Property

    Public Function IsCreator(ByVal creator As Creator) As Boolean
        Return creator IsNot Nothing AndAlso String.Equals(creator.EmployeeId, UserId)
    End Function

    Public Function IsAuditor(ByVal auditor As Auditor) As Boolean
        Return auditor IsNot Nothing AndAlso String.Equals(auditor.EmployeeId, UserId)
    End Function

End Class
