' Queries Employee records through a GenericNhbDao(Of Employee), using the NHibernate session
' taken from a SqlSession cast. A HibernateException is rethrown as a RepositoryException that
' keeps only its message and inner exception.
Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion

Public Class SqlEmployee
    Implements IEmployeeDao

    Private Const EMPLOYEEID_PROPERTY As String = "EmployeeId"
    Private Const ACTIVE As String = "Active"

    Private m_GenericNhbDao As New GenericNhbDao(Of Employee)

    Public Function GetAllEmployees(ByVal session As ISessionDao) As System.Collections.Generic.IList(Of Employee) Implements Business.IEmployeeDao.GetAllEmployees
        Dim myEmployeelist As IList(Of Employee)
        Try
            ' Only employees whose Active value is null are returned. Nothing is passed as the
            ' order, so no sort is requested.
            Dim myCriterion As ICriterion() = {Restrictions.IsNull(ACTIVE)}
            myEmployeelist = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, Nothing)

        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myEmployeelist

    End Function

    Public Function GetEmployeeForEmployeeID(ByVal session As ISessionDao, ByVal employeeID As String) As System.Collections.Generic.IList(Of Employee) Implements Business.IEmployeeDao.GetEmployeeForEmployeeID
        Dim myEmployee As IList(Of Employee)

        Try
            Dim myOrders As Order() = {New Order(EMPLOYEEID_PROPERTY, True)}
            ' ToString on a String returns the same text. A Nothing employeeID throws
            ' NullReferenceException here, which is not a HibernateException and so leaves
            ' unwrapped. The match is exact, but any LIKE wildcards in the ID stay in force.
            Dim myCriteria As ICriterion() = {New LikeExpression(EMPLOYEEID_PROPERTY, employeeID.ToString(), MatchMode.Exact)}

            myEmployee = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myEmployee
    End Function

End Class
