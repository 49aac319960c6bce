''' <summary>
''' Pairs an integer Id with a Name; DeepClone returns a new instance carrying both values.
''' </summary>
<Serializable()> _
Public Class RevisionStatus
    Implements IDeepClone(Of RevisionStatus)

#Region "IDeepClone"
    Public Function DeepClone() As RevisionStatus Implements IDeepClone(Of RevisionStatus).DeepClone
        Dim clone As New RevisionStatus
        clone.Id = Id
        clone.Name = Name
        DeepClone = clone
    End Function
#End Region

    ''' <summary>
    ''' No constructor assigns this, so a new instance has Id 0, unlike the -1 that the constructors
    ''' of the other classes here with an Id set.
    ''' </summary>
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
