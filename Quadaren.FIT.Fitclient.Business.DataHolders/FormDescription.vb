''' <summary>
''' Text shown on the form of the given name, kept by the part descriptions admin.
''' </summary>
<Serializable()> _
Public Class FormDescription
    Implements IDeepClone(Of FormDescription)

    ''' <summary>
    ''' Id starts at -1 to mark a description that is not stored yet, the same value
    ''' TaskRevision.Store gives ids before it saves new rows.
    ''' </summary>
    Public Sub New()
        Id = -1
    End Sub

#Region "IDeepClone"
    ''' <summary>
    ''' Copies all three fields into a new object, Id included. The strings are immutable, so
    ''' editing the copy's text leaves the original as it was.
    ''' </summary>
    Public Overridable Function DeepClone() As FormDescription Implements IDeepClone(Of FormDescription).DeepClone
        Dim clone As New FormDescription
        clone.Id = Id
        clone.FormName = FormName
        clone.Description = Description
        DeepClone = clone
    End Function
#End Region

    Private m_Id As Integer
    Private m_FormName As String
    Private m_Description As String

    Overridable Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Overridable Property FormName() As String
        Get
            Return m_FormName
        End Get
        Set(ByVal value As String)
            m_FormName = value
        End Set
    End Property

    Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

End Class
