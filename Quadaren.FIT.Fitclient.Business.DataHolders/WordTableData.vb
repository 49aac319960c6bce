''' <summary>
''' Carries table content for a Word document, as a list of cell strings and a list of headers, and
''' reports its kind as WordTable through the DataType override.
''' </summary>
Public Class WordTableData
    Inherits AbstractWordData

#Region "Property Declarations"
    ''' <summary>
    ''' A class-level Dim is Private; the value is fixed at WordTable and nothing here changes it.
    ''' </summary>
    Dim m_WordDataType As WordDataType = WordDataType.WordTable
    Private m_TableData As IList(Of String)
    Private m_TableHeaders As IList(Of String)

#End Region

#Region "Properties"
    Property TableData() As IList(Of String)
        Get
            Return m_TableData
        End Get
        Set(ByVal value As IList(Of String))
            m_TableData = value
        End Set
    End Property

    Property TableHeaders() As IList(Of String)
        Get
            Return m_TableHeaders
        End Get
        Set(ByVal value As IList(Of String))
            m_TableHeaders = value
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
