' Reads RevisionStatus records through a GenericNhbDao(Of RevisionStatus): either all of them, or
' those whose Id or Name matches exactly via LIKE, sorted ascending on the matched property. Every
' call takes the NHibernate session from the caller's SqlSession, and a HibernateException is
' rethrown as a RepositoryException.
Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion
Public Class SqlRevisionStatus
    Implements IRevisionStatusDao

    Private Const ID_PROPERTY As String = "Id"
    Private Const NAME_PROPERTY As String = "Name"

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of RevisionStatus)

    Public Function GetAllRevisionStatuses(ByVal session As ISessionDao) As System.Collections.Generic.IList(Of RevisionStatus) Implements Business.IRevisionStatusDao.GetAllRevisionStatuses
        Try
            ' No filter or order is built here, so the list comes back in whatever order GetAll
            ' yields.
            Return m_GenericNhbDao.GetAll(CType(session, SqlSession).Session)

        Catch nhe As HibernateException
            ' Only the message and inner exception survive; the HibernateException itself is
            ' not attached.
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Function

    Public Function GetRevisionStatusById(ByVal session As ISessionDao, ByVal id As Integer) As System.Collections.Generic.IList(Of RevisionStatus) Implements Business.IRevisionStatusDao.GetRevisionStatusById
        Dim myCriterion As ICriterion()
        Dim myOrder As Order()
        Dim myRevisionStatus As IList(Of RevisionStatus)

        Try
            myOrder = {New Order(ID_PROPERTY, True)}
            ' The id is turned into text for the LIKE. For example, 3 becomes "3", and since
            ' digits carry no wildcards, only Id 3 matches, though the result is still a list.
            myCriterion = {New LikeExpression(ID_PROPERTY, id.ToString(), MatchMode.Exact)}

            myRevisionStatus = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, myOrder)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myRevisionStatus
    End Function

    Public Function GetRevisionStatusByName(ByVal session As ISessionDao, ByVal name As String) As System.Collections.Generic.IList(Of RevisionStatus) Implements Business.IRevisionStatusDao.GetRevisionStatusByName
        Dim myRevisionStatuses As IList(Of RevisionStatus)

        Try
            Dim myOrders As Order() = {New Order(NAME_PROPERTY, True)}
            ' The name is used as the pattern as given, so a % or _ inside it acts as a LIKE
            ' wildcard. Such a pattern can return several statuses, which the ascending Name order
            ' then sorts.
            Dim myCriteria As ICriterion() = {New LikeExpression(NAME_PROPERTY, name, MatchMode.Exact)}

            myRevisionStatuses = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myRevisionStatuses
    End Function
End Class
