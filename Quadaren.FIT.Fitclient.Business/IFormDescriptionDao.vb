''' <summary>
''' Reads and changes the stored descriptions of forms within a session the caller opens; lookups
''' return lists that TaskFormDescription narrows to the first item or Nothing.
''' </summary>
Public Interface IFormDescriptionDao
    Function GetAllFormDescriptions(ByVal session As ISessionDao) As IList(Of FormDescription)
    Function GetFormDescriptionByFormName(ByVal session As ISessionDao, ByVal formName As String) As IList(Of FormDescription)
    Function GetFormDescriptionById(ByVal session As ISessionDao, ByVal id As Integer) As IList(Of FormDescription)
    Sub Remove(ByVal session As ISessionDao, ByVal formDescription As FormDescription)
    Sub Save(ByVal session As ISessionDao, ByVal formDescription As FormDescription)
End Interface
