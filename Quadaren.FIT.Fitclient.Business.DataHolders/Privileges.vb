''' <summary>
''' Privileges of one employee. IsAdmin opens the admin lists.
''' </summary>
<Serializable()> _
Public Class Privileges
    ''' <summary>
    ''' Id starts at -1 to mark privileges that are not stored yet. Unlike the other holders here,
    ''' this class has no DeepClone.
    ''' </summary>
    Public Sub New()
        Id = -1
    End Sub

    Private m_Id As Integer
    Private m_EmployeeId As String
    Private m_IsAdmin As Boolean

    Overridable Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Overridable Property EmployeeId() As String
        Get
            Return m_EmployeeId
        End Get
        Set(ByVal value As String)
            m_EmployeeId = value
        End Set
    End Property

    ''' <summary>
    ''' TaskInformation.IsAdmin reads this flag. A user with no Privileges object at all counts as
    ''' not an admin.
    ''' </summary>
    Overridable Property IsAdmin() As Boolean
        Get
            Return m_IsAdmin
        End Get
        Set(ByVal value As Boolean)
            m_IsAdmin = value
        End Set
    End Property

End Class
