''' <summary>
''' Employee who audits a project proposal revision.
''' </summary>
<Serializable()> _
Public Class Auditor
    Implements IDeepClone(Of Auditor)

#Region "IDeepClone"
    ''' <summary>
    ''' Returns a new Auditor with the same id and name, so changing the clone leaves this instance
    ''' as it was.
    ''' </summary>
    Public Overridable Function DeepClone() As Auditor Implements IDeepClone(Of Auditor).DeepClone
        Dim clone As New Auditor
        clone.EmployeeId = EmployeeId
        clone.EmployeeName = EmployeeName
        DeepClone = clone
    End Function
#End Region

    Private m_EmployeeId As String
    Private m_EmployeeName As String

    ''' <summary>
    ''' TaskInformation.IsAuditor compares this id with the signed-in user's id, and
    ''' TaskProjectProposalRevision.UpdateAuditor sets it together with the name looked up for it.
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
