''' <summary>
''' Employee who created a project proposal revision.
''' </summary>
<Serializable()> _
Public Class Creator
    Implements IDeepClone(Of Creator)

#Region "IDeepClone"
    ''' <summary>
    ''' Returns a new Creator with the same id and name, so changing the clone leaves this instance
    ''' as it was.
    ''' </summary>
    Public Overridable Function DeepClone() As Creator Implements IDeepClone(Of Creator).DeepClone
        Dim clone As New Creator
        clone.EmployeeId = EmployeeId
        clone.EmployeeName = EmployeeName
        DeepClone = clone
    End Function
#End Region

    Private m_EmployeeId As String
    Private m_EmployeeName As String

    ''' <summary>
    ''' TaskInformation.IsCreator compares this id with the signed-in user, and
    ''' TaskProjectProposalRevision.IsEditable lets only that creator edit; UpdateCreator sets it
    ''' with the looked-up name.
    ''' </summary>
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

    ''' <summary>
    ''' The name the screens show.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return EmployeeName
    End Function

End Class
