''' <summary>
''' Name of a project proposal, shared by all its revisions.
''' </summary>
<Serializable()> _
Public Class ProjectProposalName
    Implements IDeepClone(Of ProjectProposalName)

    ''' <summary>
    ''' Id starts at -1 to mark a name that is not stored yet, the same value TaskRevision.Store
    ''' gives ids before it saves new rows.
    ''' </summary>
    Public Sub New()
        Id = -1
    End Sub

#Region "IDeepClone"
    ''' <summary>
    ''' Copies Id and Name into a new object. Because Id is kept, the copy still stands for the name
    ''' that all revisions of the project share.
    ''' </summary>
    Public Overridable Function DeepClone() As ProjectProposalName Implements IDeepClone(Of ProjectProposalName).DeepClone
        Dim clone As New ProjectProposalName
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
