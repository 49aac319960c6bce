' Reads and writes Category records through one GenericNhbDao(Of Category). Every method casts the
' incoming ISessionDao to SqlSession and hands its NHibernate session down, so the caller owns the
' session and whatever it carries. Each lookup builds one exact LIKE criterion and an ascending
' order on the same property, and returns a list instead of a single object, so the caller must
' handle zero or several matches. A HibernateException becomes a RepositoryException. A session
' that is not a SqlSession fails in the cast with InvalidCastException, which is not wrapped.
Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion

Public Class SqlCategory
    Implements ICategoryDao

    Private Const ID_PROPERTY As String = "Id"
    Private Const DESCRIPTION_PROPERTY As String = "Description"

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of Category)


    Public Function GetAllCategories(ByVal session As ISessionDao) As System.Collections.Generic.IList(Of Category) Implements Business.ICategoryDao.GetAllCategories
        Try
            Return m_GenericNhbDao.GetAll(CType(session, SqlSession).Session)

        Catch nhe As HibernateException
            ' Only the message and the inner exception are carried over; the
            ' HibernateException itself is not attached to the RepositoryException.
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try

    End Function

    Public Function GetCategoryByDescription(ByVal session As ISessionDao, ByVal description As String) As System.Collections.Generic.IList(Of Category) Implements Business.ICategoryDao.GetCategoryByDescription
        Dim myCategory As IList(Of Category)

        Try
            Dim myOrders As Order() = {New Order(DESCRIPTION_PROPERTY, True)}
            ' Exact mode adds no wildcard, so the description itself is the LIKE pattern, and a %
            ' or _ inside it can still match other rows.
            Dim myCriteria As ICriterion() = {New LikeExpression(DESCRIPTION_PROPERTY, description, MatchMode.Exact)}

            myCategory = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myCategory

    End Function


    Public Function GetCategoryById(ByVal session As ISessionDao, ByVal id As Integer) As System.Collections.Generic.IList(Of Category) Implements Business.ICategoryDao.GetCategoryById


        Dim myCriterion As ICriterion()
        Dim myOrder As Order()
        Dim myCategory As IList(Of Category)

        Try
            myOrder = {New Order(ID_PROPERTY, True)}
            ' The integer is matched as text through LIKE. For example, id 7 gives the pattern
            ' "7", and since digits hold no wildcards, only an Id of 7 matches.
            myCriterion = {New LikeExpression(ID_PROPERTY, id.ToString(), MatchMode.Exact)}

            myCategory = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, myOrder)

        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try

        Return myCategory
    End Function

    Public Sub Remove(ByVal session As ISessionDao, ByVal category As Category) Implements Business.ICategoryDao.Remove

        Try
            m_GenericNhbDao.Delete(CType(session, SqlSession).Session, category)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub

    Public Sub Save(ByVal session As ISessionDao, ByVal category As Category) Implements Business.ICategoryDao.Save
        Try
            ' One call serves both new and existing categories, because SaveOrUpdate lets
            ' NHibernate pick insert or update from the entity's identifier.
            m_GenericNhbDao.SaveOrUpdate(CType(session, SqlSession).Session, category)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub
End Class
