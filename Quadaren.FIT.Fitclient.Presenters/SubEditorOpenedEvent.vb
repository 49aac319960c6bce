''' <summary>
''' Event data carrying one flag that only the constructor sets. The milestone editor sends False on
''' opening and True on closing.
''' </summary>
Public Class SubEditorOpenedEvent
    Inherits EventArgs

    Private m_Closed As Boolean

    Public Sub New(ByVal closed As Boolean)

        Me.Closed = closed

    End Sub

    Public Property Closed() As Boolean
        Get
            Return m_Closed
        End Get
        Private Set(ByVal value As Boolean)
            m_Closed = value
        End Set
    End Property

End Class
