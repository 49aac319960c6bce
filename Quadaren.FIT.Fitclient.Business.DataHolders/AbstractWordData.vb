''' <summary>
''' One item that fills a placeholder of the Word template: SearchValue names the placeholder and
''' DataType tells IoWord which kind of item it is.
''' </summary>
Public MustInherit Class AbstractWordData

    Public Enum WordDataType
        WordText
        WordTable
    End Enum

    Private m_SearchValue As String

    Property SearchValue() As String
        Get
            Return m_SearchValue
        End Get
        Set(ByVal value As String)
            m_SearchValue = value
        End Set
    End Property

    Public MustOverride ReadOnly Property DataType() As WordDataType

End Class
