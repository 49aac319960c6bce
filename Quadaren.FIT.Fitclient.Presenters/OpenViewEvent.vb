''' <summary>
''' Event data naming the view to open; the constructor sets the name once, and the private setter
''' keeps it unchanged afterwards.
''' </summary>
Public Class OpenViewEvent
    Inherits EventArgs

    Private m_Name As String

    Public Sub New(ByVal name As String)
        MyBase.new()
        Me.Name = name
    End Sub

    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Private Set(ByVal value As String)
            Me.m_Name = value
        End Set
    End Property


End Class
