' Fetches the Privileges rows for one employee through a GenericNhbDao(Of Privileges). It matches
' EmployeeId exactly with LIKE, sorts ascending on that same column, and rewraps a
' HibernateException as a RepositoryException.
Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion
Public Class SqlPrivileges
    Implements IPrivileges

    Private Const EMPLOYEEID_PROPERTY As String = "EmployeeId"

    Private m_GenericNhbDao As New GenericNhbDao(Of Privileges)


    Public Function GetPrivilegesByEmployeeId(ByVal session As ISessionDao, ByVal employeeId As String) As System.Collections.Generic.IList(Of Privileges) Implements Business.IPrivileges.GetPrivilegesByEmployeeId
        Dim myPrivilegesList As IList(Of Privileges)

        Try
            Dim myOrders As Order() = {New Order(EMPLOYEEID_PROPERTY, True)}
            ' The employee ID string is the LIKE pattern as given, so any wildcard characters in
            ' it still widen the match.
            Dim myCriteria As ICriterion() = {New LikeExpression(EMPLOYEEID_PROPERTY, employeeId, MatchMode.Exact)}

            myPrivilegesList = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myPrivilegesList
    End Function
End Class
