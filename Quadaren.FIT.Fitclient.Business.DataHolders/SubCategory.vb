''' <summary>
''' Holds a subcategory's Id, Description and parent Category, and copies all three through
''' DeepClone, cloning the Category instead of sharing it.
''' </summary>
<Serializable()> _
Public Class SubCategory
    Implements IDeepClone(Of SubCategory)

    Public Sub New()
        Id = -1
        ' Sets the field directly rather than through the Overridable Category property, so a new
        ' instance always has a Category for DeepClone to clone.
        m_Category = New Category
    End Sub

#Region "IDeepClone"
    Public Overridable Function DeepClone() As SubCategory Implements IDeepClone(Of SubCategory).DeepClone
        Dim clone As New SubCategory
        clone.Id = Id
        clone.Description = Description
        ' If the property has been set to Nothing, this line throws NullReferenceException.
        clone.Category = Category.DeepClone
        DeepClone = clone
    End Function
#End Region

    Private m_Id As Integer
    Private m_Description As String
    Private m_Category As Category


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

    Overridable Property Category() As Category
        Get
            Return m_Category
        End Get
        Set(ByVal value As Category)
            m_Category = value
        End Set
    End Property
End Class
