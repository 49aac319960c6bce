' Loads, saves and deletes FormDescription records by delegating to one GenericNhbDao(Of
' FormDescription), passing it the NHibernate session pulled out of the caller's SqlSession. The
' lookups by form name and by id each build one exact LIKE criterion and an ascending order on the
' matched property, and they hand back a list. Any HibernateException becomes a
' RepositoryException. A session of another ISessionDao type fails in the cast before NHibernate
' is reached.
Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion

Public Class SqlFormDescription
    Implements IFormDescriptionDao

    Private Const ID_PROPERTY As String = "Id"
    Private Const FORMNAME_PROPERTY As String = "FormName"

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of FormDescription)


    Public Function GetAllFormDescriptions(ByVal session As ISessionDao) As System.Collections.Generic.IList(Of FormDescription) Implements Business.IFormDescriptionDao.GetAllFormDescriptions
        Try
            Return m_GenericNhbDao.GetAll(CType(session, SqlSession).Session)
        Catch nhe As HibernateException
            ' Only the message and inner exception of the HibernateException are kept in the
            ' RepositoryException.
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try

    End Function

    Public Function GetFormDescriptionByFormName(ByVal session As ISessionDao, ByVal formName As String) As System.Collections.Generic.IList(Of FormDescription) Implements Business.IFormDescriptionDao.GetFormDescriptionByFormName
        Dim myFormDescription As IList(Of FormDescription)

        Try
            Dim myOrders As Order() = {New Order(FORMNAME_PROPERTY, True)}
            ' The form name is used unchanged as the LIKE pattern, so a name containing % or _
            ' still matches by wildcard.
            Dim myCriteria As ICriterion() = {New LikeExpression(FORMNAME_PROPERTY, formName, MatchMode.Exact)}

            myFormDescription = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myFormDescription

    End Function

    Public Function GetFormDescriptionById(ByVal session As ISessionDao, ByVal id As Integer) As System.Collections.Generic.IList(Of FormDescription) Implements Business.IFormDescriptionDao.GetFormDescriptionById
        Dim myCriterion As ICriterion()
        Dim myOrder As Order()
        Dim myFormDescription As IList(Of FormDescription)

        Try
            myOrder = {New Order(ID_PROPERTY, True)}
            ' Id is compared as text. For example, 12 becomes the pattern "12", and since digits
            ' hold no wildcards, this matches Id 12 only.
            myCriterion = {New LikeExpression(ID_PROPERTY, id.ToString(), MatchMode.Exact)}

            myFormDescription = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, myOrder)

        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try

        Return myFormDescription
    End Function

    Public Sub Remove(ByVal session As ISessionDao, ByVal formDescription As FormDescription) Implements Business.IFormDescriptionDao.Remove

        Try
            m_GenericNhbDao.Delete(CType(session, SqlSession).Session, formDescription)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub

    Public Sub Save(ByVal session As ISessionDao, ByVal formDescription As FormDescription) Implements Business.IFormDescriptionDao.Save

        Try
            ' One call covers both new and existing form descriptions, because NHibernate's
            ' SaveOrUpdate picks insert or update from the identifier.
            m_GenericNhbDao.SaveOrUpdate(CType(session, SqlSession).Session, formDescription)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub

End Class
