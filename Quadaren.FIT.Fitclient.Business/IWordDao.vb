''' <summary>
''' Fills one in-memory copy of the Word template. OpenTemplate comes before the other calls.
''' </summary>
Public Interface IWordDao
    Sub OpenTemplate()
    Sub GenerateMainDocument(ByVal wordData As IList(Of AbstractWordData))
    Sub GenerateHeaderDocument(ByVal wordData As IList(Of AbstractWordData))
    Sub GenerateFooterDocument(ByVal wordData As IList(Of AbstractWordData))
    Function PreviewDocumentAsHtml() As String
    Sub SaveAs(ByVal filename As String)
    Sub CloseTemplate()
    ReadOnly Property HasWordDocument() As Boolean
End Interface
