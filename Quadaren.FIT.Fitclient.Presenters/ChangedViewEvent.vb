''' <summary>
''' Event data holding a text and a description, both set once by the constructor. The private
''' setters keep them read-only afterwards, so every handler of one raise sees the same values.
''' </summary>
Public Class ChangedViewEvent
    Inherits EventArgs

    Private m_Text As String
    Private m_description As String

    Public Sub New(ByVal text As String, ByVal description As String)
        Me.Text = text
        Me.Description = description
    End Sub

    Public Property Text() As String
        Get
            Return Me.m_Text
        End Get
        Private Set(ByVal value As String)
            Me.m_Text = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.m_description
        End Get
        Private Set(ByVal value As String)
            Me.m_description = value
        End Set
    End Property
End Class
