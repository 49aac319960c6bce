''' <summary>
''' Carries a single replacement string for a Word document and reports its kind as WordText through
''' the DataType override.
''' </summary>
Public Class WordTextData
    Inherits AbstractWordData

#Region "Property Declarations"
    ''' <summary>
    ''' A class-level Dim is Private; the value is fixed at WordText.
    ''' </summary>
    Dim m_WordDataType As WordDataType = WordDataType.WordText
    Private m_ReplaceWith As String

#End Region

#Region "Properties"

    Property ReplaceWith() As String
        Get
            Return m_ReplaceWith
        End Get
        Set(ByVal value As String)
            m_ReplaceWith = value
        End Set
    End Property

#End Region

#Region "AbstractWordData"
    Public Overrides ReadOnly Property DataType() As WordDataType
        Get
            Return m_WordDataType
        End Get
    End Property
#End Region

End Class
