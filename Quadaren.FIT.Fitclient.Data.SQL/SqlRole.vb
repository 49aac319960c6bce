Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion

''' <summary>
''' Role access through GenericNhbDao. The session must be a SqlSession.
''' </summary>
Public Class SqlRole
    Implements IRoleDao

    ''' <summary>
    ''' Both names must match mapped properties of Role, because the criteria and orders below refer
    ''' to them only by these strings.
    ''' </summary>
    Private Const ID_PROPERTY As String = "Id"
    Private Const NAME_PROPERTY As String = "Name"

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of Role)

    Public Function GetAllRoles(ByVal session As ISessionDao) As System.Collections.Generic.IList(Of Role) Implements Business.IRoleDao.GetAllRoles
        Try
            ' A session that is not a SqlSession makes CType throw InvalidCastException, which
            ' this Catch does not wrap and so reaches the caller as it is.
            Return m_GenericNhbDao.GetAll(CType(session, SqlSession).Session)
        Catch nhe As HibernateException
            ' The RepositoryException keeps the NHibernate message and that error's own inner
            ' exception, not the HibernateException itself.
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Function

    Public Function GetRoleById(ByVal session As ISessionDao, ByVal id As Integer) As System.Collections.Generic.IList(Of Role) Implements Business.IRoleDao.GetRoleById
        Dim myRole As IList(Of Role)

        Try
            Dim myOrder As Order() = {New Order(ID_PROPERTY, True)}
            ' The integer id is compared as text with an exact LIKE, so id 7 becomes the pattern
            ' "7". A missing role gives an empty list, not Nothing and not an exception.
            Dim myCriterion As ICriterion() = {New LikeExpression(ID_PROPERTY, id.ToString(), MatchMode.Exact)}

            myRole = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, myOrder)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try

        Return myRole
    End Function

    Public Function GetRoleByName(ByVal session As ISessionDao, ByVal name As String) As System.Collections.Generic.IList(Of Role) Implements Business.IRoleDao.GetRoleByName
        Dim myRole As IList(Of Role)

        Try
            Dim myOrders As Order() = {New Order(NAME_PROPERTY, True)}
            ' The match is exact, so several roles come back only if they share the same name;
            ' they are ordered by name ascending.
            Dim myCriteria As ICriterion() = {New LikeExpression(NAME_PROPERTY, name, MatchMode.Exact)}

            myRole = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myRole
    End Function

    Public Sub Remove(ByVal session As ISessionDao, ByVal role As Role) Implements Business.IRoleDao.Remove
        Try
            ' The delete reaches the database only when the caller commits the SqlSession;
            ' disposing it without Commit rolls the change back.
            m_GenericNhbDao.Delete(CType(session, SqlSession).Session, role)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub

    Public Sub Save(ByVal session As ISessionDao, ByVal role As Role) Implements Business.IRoleDao.Save
        Try
            ' SaveOrUpdate inserts a new role or updates a stored one; as with Remove, the change
            ' lasts only after Commit on the SqlSession.
            m_GenericNhbDao.SaveOrUpdate(CType(session, SqlSession).Session, role)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Sub
End Class
