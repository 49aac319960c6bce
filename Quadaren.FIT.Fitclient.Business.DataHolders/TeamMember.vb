''' <summary>
''' Describes a person on a project team: employee identity, department, e-mail address, an optional
''' Role and an optional ReportTo that is itself a TeamMember. DeepClone copies the strings and
''' clones Role and ReportTo when they are present, so cloning one member walks up the whole
''' ReportTo chain.
''' </summary>
<Serializable()> _
Public Class TeamMember
    Implements IDeepClone(Of TeamMember)
    Implements IIdentifier

#Region "Contructors"
    ''' <summary>
    ''' Only Id is set, to -1. Role and ReportTo start as Nothing, and DeepClone keeps them as
    ''' Nothing in the copy.
    ''' </summary>
    Public Sub New()
        Id = -1
    End Sub
#End Region

#Region "IDeepClone(Of TeamMember)"
    Public Function DeepClone() As TeamMember Implements IDeepClone(Of TeamMember).DeepClone
        Dim clone As New TeamMember()
        clone.Id = Id
        clone.EmployeeId = EmployeeId
        clone.EmployeeName = EmployeeName
        clone.Department = Department
        clone.SubDepartment = SubDepartment
        clone.EmailAddress = EmailAddress
        If (Not Role Is Nothing) Then
            clone.Role = Role.DeepClone()
        End If

        ' Recurses into the manager's DeepClone, which recurses into that manager's own ReportTo,
        ' so the chain must end in Nothing. A cycle, such as A reporting to B and B reporting to
        ' A, recurses until the stack overflows. Shared managers are not kept shared: two members
        ' reporting to the same object get two separate copies.
        If (Not ReportTo Is Nothing) Then
            clone.ReportTo = ReportTo.DeepClone
        End If

        DeepClone = clone
    End Function
#End Region

#Region "Property Declarations"
    Private m_Id As Integer
    Private m_EmployeeId As String
    Private m_EmployeeName As String
    Private m_Department As String
    Private m_SubDepartment As String
    Private m_EmailAddress As String
    Private m_Role As Role
    ''' <summary>
    ''' Self-typed reference that forms the reporting chain that DeepClone follows.
    ''' </summary>
    Private m_ReportTo As TeamMember

#End Region

#Region "Properties"
    Overridable Property Id() As Integer Implements IIdentifier.Id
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

    Overridable Property EmployeeName() As String
        Get
            Return m_EmployeeName
        End Get
        Set(ByVal value As String)
            m_EmployeeName = value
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

    Overridable Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal value As String)
            m_EmailAddress = value
        End Set
    End Property

    Overridable Property Role() As Role
        Get
            Return m_Role
        End Get
        Set(ByVal value As Role)
            m_Role = value
        End Set
    End Property

    Overridable Property ReportTo() As TeamMember
        Get
            Return m_ReportTo
        End Get
        Set(ByVal value As TeamMember)
            m_ReportTo = value
        End Set
    End Property
#End Region

End Class
