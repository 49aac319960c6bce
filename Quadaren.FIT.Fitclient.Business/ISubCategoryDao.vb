''' <summary>
''' Reads, stores and removes subcategories within a caller's session; subcategories are listed by
''' the id of their category, and each single lookup still returns a list.
''' </summary>
Public Interface ISubCategoryDao
    Function GetSubCategoriesByCategoryId(ByVal session As ISessionDao, ByVal categoryId As Integer) As IList(Of SubCategory)
    Function GetSubCategoryByDescription(ByVal session As ISessionDao, ByVal description As String) As IList(Of SubCategory)
    Function GetSubCategoryById(ByVal session As ISessionDao, ByVal id As Integer) As IList(Of SubCategory)
    Sub Remove(ByVal session As ISessionDao, ByVal subCategory As SubCategory)
    Sub Save(ByVal session As ISessionDao, ByVal subCategory As SubCategory)
End Interface
