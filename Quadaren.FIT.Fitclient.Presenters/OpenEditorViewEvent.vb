''' <summary>
''' Generic event data for editor requests, carrying a name, the selected item of type T and an
''' optional Int32 Id. The two-argument constructor leaves Id without a value, so HasValue is False;
''' the three-argument constructor stores whatever Id is given, including Nothing. Private setters
''' make all three values fixed once constructed, and T has no constraint, so any data-holder type
''' fits.
''' </summary>
Public Class OpenEditorViewEvent(Of T)
    Inherits EventArgs

    Private m_Id As Nullable(Of Int32)

    Private m_Name As String

    Private m_SelectedData As T

    Public Sub New(ByVal name As String, ByVal selectedData As T)
        MyBase.new()
        Me.Name = name
        Me.SelectedData = selectedData
        Me.Id = Nothing
    End Sub

    Public Sub New(ByVal name As String, ByVal selectedData As T, ByVal id As Nullable(Of Int32))
        MyBase.new()
        Me.Name = name
        Me.SelectedData = selectedData
        Me.Id = id
    End Sub

    Public Property Id() As Nullable(Of Int32)
        Get
            Return Me.m_Id
        End Get
        Private Set(ByVal value As Nullable(Of Int32))
            Me.m_Id = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Private Set(ByVal value As String)
            Me.m_Name = value
        End Set
    End Property

    Public Property SelectedData() As T
        Get
            Return Me.m_SelectedData
        End Get
        Private Set(ByVal value As T)
            Me.m_SelectedData = value
        End Set
    End Property

End Class
