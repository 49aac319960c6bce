' Holds a single shared instance that owns one IoWord, so every caller of Instance.Word works on
' the same open document and template state.
Imports Quadaren.FIT.Fitclient.Business
Public Class WordFactory
    Implements IWordFactory
    Private m_Word As IoWord
    Private Shared m_WordFactory As New WordFactory


    Private Sub New()
        m_Word = New IoWord()
    End Sub

    Public Shared ReadOnly Property Instance() As WordFactory
        Get
            Return m_WordFactory
        End Get
    End Property

    Public ReadOnly Property Word() As IWordDao Implements IWordFactory.Word
        Get
            Return m_Word
        End Get
    End Property


End Class
