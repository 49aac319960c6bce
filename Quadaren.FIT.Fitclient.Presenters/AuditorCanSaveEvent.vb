''' <summary>
''' Event data with one Boolean, fixed at construction, that tells handlers whether saving is
''' currently allowed.
''' </summary>
Public Class AuditorCanSaveEvent
    Inherits EventArgs

    Private m_CanSave As Boolean

    Public Sub New(ByVal canSave As Boolean)
        MyBase.new()
        Me.m_CanSave = canSave
    End Sub

    Public ReadOnly Property CanSave() As Boolean
        Get
            Return Me.m_CanSave
        End Get
    End Property

End Class
