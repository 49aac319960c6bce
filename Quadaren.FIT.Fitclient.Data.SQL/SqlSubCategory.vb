Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion

''' <summary>
''' Subcategory access through GenericNhbDao. The session must be a SqlSession.
''' </summary>
Public Class SqlSubCategory
    Implements ISubCategoryDao

    ''' <summary>
    ''' The property paths are resolved by NHibernate against the SubCategory mapping, so each must
    ''' match a mapped property name.
    ''' </summary>
    Private Const ID_PROPERTY As String = "Id"
    Private Const DESCRIPTION_PROPERTY As String = "Description"
    ''' <summary>
    ''' A dotted path through the Category association filters on the Id of the linked category.
    ''' </summary>
    Private Const CATEGORY_ID As String = "Category.Id"

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of SubCategory)

    ''' <summary>
    ''' Returns every subcategory of one category, sorted by Description ascending; a category with
    ''' none gives an empty list.
    ''' </summary>
    Public Function GetSubCategoriesByCategoryId(ByVal session As ISessionDao, ByVal categoryId As Integer) As System.Collections.Generic.IList(Of SubCategory) Implements Business.ISubCategoryDao.GetSubCategoriesByCategoryId
        Dim mySubCategories As IList(Of SubCategory)

        Try
            Dim myOrders As Order() = {New Order(DESCRIPTION_PROPERTY, True)}
            ' The category id becomes text for an exact LIKE, so categoryId 3 yields the pattern
            ' "3".
            Dim myCriteria As ICriterion() = {New LikeExpression(CATEGORY_ID, categoryId.ToString(), MatchMode.Exact)}

            ' CType needs a SqlSession; any other ISessionDao throws InvalidCastException outside
            ' the HibernateException handler.
            mySubCategories = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            ' Only NHibernate failures become RepositoryException, which carries their message and
            ' their own inner exception.
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return mySubCategories
    End Function

    Public Function GetSubCategoryByDescription(ByVal session As ISessionDao, ByVal description As String) As System.Collections.Generic.IList(Of SubCategory) Implements Business.ISubCategoryDao.GetSubCategoryByDescription
        Dim mySubCategories As IList(Of SubCategory)

        Try
            Dim myOrders As Order() = {New Order(DESCRIPTION_PROPERTY, True)}
            ' The description must match exactly, so a list with more than one entry means several
            ' subcategories share this text.
            Dim myCriteria As ICriterion() = {New LikeExpression(DESCRIPTION_PROPERTY, description, MatchMode.Exact)}

            mySubCategories = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return mySubCategories
    End Function

    Public Function GetSubCategoryById(ByVal session As ISessionDao, ByVal id As Integer) As System.Collections.Generic.IList(Of SubCategory) Implements Business.ISubCategoryDao.GetSubCategoryById
        Dim mySubCategories As IList(Of SubCategory)

        Try
            Dim myOrder As Order() = {New Order(ID_PROPERTY, True)}
            ' The Id ordering only matters if more than one row matches; normally the list holds
            ' zero or one subcategory.
            Dim myCriterion As ICriterion() = {New LikeExpression(ID_PROPERTY, id.ToString(), MatchMode.Exact)}

            mySubCategories = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, myOrder)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return mySubCategories
    End Function

    Public Sub Remove(ByVal session As ISessionDao, ByVal subCategory As SubCategory) Implements Business.ISubCategoryDao.Remove
        Try
            ' The deletion is kept only once the caller commits the SqlSession, whose Dispose
            ' without Commit rolls back.
            m_GenericNhbDao.Delete(CType(session, SqlSession).Session, subCategory)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub

    Public Sub Save(ByVal session As ISessionDao, ByVal subCategory As SubCategory) Implements Business.ISubCategoryDao.Save
        Try
            ' SaveOrUpdate inserts or updates depending on the entity's state in NHibernate; the
            ' write needs a later Commit on the SqlSession.
            m_GenericNhbDao.SaveOrUpdate(CType(session, SqlSession).Session, subCategory)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub
End Class
