''' <summary>
''' Reads and changes stored categories within a session the caller opens; each lookup returns a
''' list, which TaskCategory narrows to its first item.
''' </summary>
Public Interface ICategoryDao
    Function GetAllCategories(ByVal session As ISessionDao) As IList(Of Category)
    Function GetCategoryByDescription(ByVal session As ISessionDao, ByVal description As String) As IList(Of Category)
    Function GetCategoryById(ByVal session As ISessionDao, ByVal id As Integer) As IList(Of Category)
    Sub Remove(ByVal session As ISessionDao, ByVal category As Category)
    Sub Save(ByVal session As ISessionDao, ByVal category As Category)
End Interface
