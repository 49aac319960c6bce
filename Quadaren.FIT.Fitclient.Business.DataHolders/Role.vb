''' <summary>
''' Holds a team role as an Id and a Name; TeamMember clones its role through DeepClone, which
''' copies both values into a new Role.
''' </summary>
<Serializable()> _
Public Class Role
    Implements IDeepClone(Of Role)

    ''' <summary>
    ''' Id starts at -1, and Name stays Nothing until assigned.
    ''' </summary>
    Public Sub New()
        Id = -1
    End Sub

#Region "IDeepClone"
    Public Overridable Function DeepClone() As Role Implements IDeepClone(Of Role).DeepClone
        Dim clone As New Role
        clone.Id = Id
        clone.Name = Name
        DeepClone = clone
    End Function
#End Region

    Private m_Id As Integer
    Private m_Name As String

    Overridable Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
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
End Class
