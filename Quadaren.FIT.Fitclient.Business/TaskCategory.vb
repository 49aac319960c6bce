''' <summary>
''' Categories, and the category being edited: Add selects a copy, UpdateCategory changes it, Save
''' stores it.
''' </summary>
Public Class TaskCategory

    ''' <summary>
    ''' A single shared instance, so the selection survives between the admin screen's separate
    ''' calls.
    ''' </summary>
    Public Shared ReadOnly Instance As New TaskCategory

    ''' <summary>
    ''' Set only by Add and cleared by ClearSelection; UpdateCategory and Save dereference it, so
    ''' Add must run first.
    ''' </summary>
    Private m_Selection As Category

    Private Sub New()
    End Sub

    Public Function GetAllCategories() As IList(Of Category)
        Return Repository.Read(Function(session) Repository.DaoFactory.CategoryDao.GetAllCategories(session))
    End Function

    ''' <summary>
    ''' A new, empty category when none has this description, so the editor can create it.
    ''' </summary>
    Public Function GetCategoryByDescription(ByVal description As String) As Category
        ' Repository.First turns an empty result into Nothing, which is replaced by a Category
        ' with Id -1 so the editor can go on and create it.
        Dim category As Category = Repository.Read(Function(session) Repository.First(Repository.DaoFactory.CategoryDao.GetCategoryByDescription(session, description)))
        If category Is Nothing Then
            category = New Category
        End If
        Return category
    End Function

    Public Function GetCategoryById(ByVal id As Integer) As Category
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.CategoryDao.GetCategoryById(session, id)))
    End Function

    Public Sub Add(ByVal category As Category)
        m_Selection = category.DeepClone()
    End Sub

    Public Sub UpdateCategory(ByVal description As String)
        m_Selection.Description = description
    End Sub

    Public Sub Save()
        ' Stores the edited copy, not the instance passed to Add, in a session of its own that
        ' Repository.Write commits.
        Repository.Write(Sub(session) Repository.DaoFactory.CategoryDao.Save(session, m_Selection))
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub Remove(ByVal id As Integer)
        ' Lookup and removal share one session, so the category is found and removed in the same
        ' unit of work that Write commits.
        Repository.Write(Sub(session)
                             Dim dao As ICategoryDao = Repository.DaoFactory.CategoryDao
                             dao.Remove(session, Repository.First(dao.GetCategoryById(session, id)))
                         End Sub)
    End Sub

End Class
