''' <summary>
''' Category of a project proposal; its subcategories refer to it.
''' </summary>
<Serializable()> _
Public Class Category
    Implements IDeepClone(Of Category)

    ''' <summary>
    ''' Id starts at -1 to mark a category that is not stored yet. TaskRevision.Store resets ids to
    ''' the same -1 before it saves copies as new rows.
    ''' </summary>
    Public Sub New()
        Id = -1
    End Sub

#Region "IDeepClone"
    ''' <summary>
    ''' The copy keeps Id, so it still names the same stored row. A subclass that does not override
    ''' this gets a plain Category back.
    ''' </summary>
    Public Overridable Function DeepClone() As Category Implements IDeepClone(Of Category).DeepClone
        Dim clone As New Category
        clone.Id = Id
        clone.Description = Description
        DeepClone = clone
    End Function
#End Region

    Private m_Id As Integer
    Private m_Description As String

    Overridable Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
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
