''' <summary>
''' Subcategories of a category, and the subcategory being edited: Add selects a copy,
''' UpdateSubCategory changes it, Save stores it with its category.
''' </summary>
Public Class TaskSubCategory

    Public Shared ReadOnly Instance As New TaskSubCategory

    Private m_Selection As SubCategory

    Private Sub New()
    End Sub

    Public Function GetSubCategoriesByCategoryId(ByVal categoryId As Integer) As IList(Of SubCategory)
        Return Repository.Read(Function(session) Repository.DaoFactory.SubCategoryDao.GetSubCategoriesByCategoryId(session, categoryId))
    End Function

    ''' <summary>
    ''' A new, empty subcategory when none has this description, so the editor can create it.
    ''' </summary>
    Public Function GetSubCategoryByDescription(ByVal description As String) As SubCategory
        Dim subCategory As SubCategory = Repository.Read(Function(session) Repository.First(Repository.DaoFactory.SubCategoryDao.GetSubCategoryByDescription(session, description)))
        If subCategory Is Nothing Then
            subCategory = New SubCategory
        End If
        Return subCategory
    End Function

    Public Sub Add(ByVal subCategory As SubCategory)
        m_Selection = subCategory.DeepClone()
    End Sub

    Public Sub UpdateSubCategory(ByVal description As String)
        m_Selection.Description = description
    End Sub

    Public Sub Save()
        Repository.Write(Sub(session) Repository.DaoFactory.SubCategoryDao.Save(session, m_Selection))
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub Remove(ByVal id As Integer)
        Repository.Write(Sub(session)
                             Dim dao As ISubCategoryDao = Repository.DaoFactory.SubCategoryDao
                             dao.Remove(session, Repository.First(dao.GetSubCategoryById(session, id)))
                         End Sub)
    End Sub

End Class
