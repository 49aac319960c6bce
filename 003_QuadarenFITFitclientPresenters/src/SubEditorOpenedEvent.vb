''' <summary>
''' The milestone editor raises this with False when it opens and True on every close path.
''' </summary>
Public Class SubEditorOpenedEvent
    Inherits EventArgs

    Private m_Opened As Boolean

    Public Sub New(ByVal opened As Boolean)

        Me.Opened = opened

    End Sub

    Public Property Opened() As Boolean
        Get
            Return m_Opened
        End Get
        Private Set(ByVal value As Boolean)
            m_Opened = value
        End Set
    End Property

End Class
