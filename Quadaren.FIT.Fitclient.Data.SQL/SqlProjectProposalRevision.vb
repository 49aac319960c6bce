' Reads and saves ProjectProposalRevision records through a GenericNhbDao(Of
' ProjectProposalRevision), using the NHibernate session held by the caller's SqlSession.
' Revisions for a project are found by an exact LIKE on the association path Project.Id. When the
' caller supplies property names, the query switches to a projection of just those properties.
' Save chooses between Merge and SaveOrUpdate from the Id value and returns the object it was
' given. A HibernateException is rethrown as a RepositoryException with its message and inner
' exception.
Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate
Imports NHibernate.Criterion

Public Class SqlProjectProposalRevision
    Implements IProjectProposalRevisionDao

    Private Const ID_PROPERTY As String = "Id"
    Private Const PROJECT_ID As String = "Project.Id"

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of ProjectProposalRevision)

    Public Function GetAllRevisionsByProjectPrososalNameId(ByVal session As ISessionDao, ByVal projectProposalNameId As Integer, ByVal properties As IList(Of String)) As System.Collections.Generic.IList(Of ProjectProposalRevision) Implements Business.IProjectProposalRevisionDao.GetAllRevisionsByProjectPrososalNameId
        Dim myProjectProposalRevisionList As IList(Of ProjectProposalRevision)
        Try

            Dim myOrders As Order() = {New Order(PROJECT_ID, True)}
            Dim myCriteria As ICriterion() = {New LikeExpression(PROJECT_ID, projectProposalNameId.ToString(), MatchMode.Exact)}

            If properties IsNot Nothing Then
                ' An upper bound of Count - 1 gives exactly one slot per name. For example, 3
                ' names give indexes 0 to 2, and an empty list gives an empty array.
                Dim myProjection(properties.Count - 1) As IProjection
                Dim i As Integer = -1
                For Each propertyname In properties
                    i = i + 1
                    ' The counter starts at -1 and is raised before use, so the first name lands
                    ' at index 0. Each projection is aliased with its own property name, for
                    ' example "Name" is selected as "Name", so each projected column keeps the
                    ' name of the property it came from.
                    myProjection(i) = Projections.Alias(Projections.Property(propertyname), propertyname)

                Next

                myProjectProposalRevisionList = m_GenericNhbDao.GetForCriteriaAndProjection(CType(session, SqlSession).Session, myCriteria, myOrders, myProjection)
            Else
                myProjectProposalRevisionList = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriteria, myOrders)

            End If

        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myProjectProposalRevisionList
    End Function

    Public Function GetProjectProposalRevisionById(ByVal session As ISessionDao, ByVal id As Integer) As System.Collections.Generic.IList(Of ProjectProposalRevision) Implements Business.IProjectProposalRevisionDao.GetProjectProposalRevisionById
        Dim myProjectProposalRevision As IList(Of ProjectProposalRevision)
        Dim myCriterion As ICriterion()
        Dim myOrder As Order()

        Try
            myOrder = {New Order(ID_PROPERTY, True)}
            myCriterion = {New LikeExpression(ID_PROPERTY, id.ToString(), MatchMode.Exact)}

            myProjectProposalRevision = m_GenericNhbDao.GetForCriteria(CType(session, SqlSession).Session, myCriterion, myOrder)
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
        Return myProjectProposalRevision
    End Function

    Public Function Save(ByVal session As ISessionDao, ByVal projectProposalRevision As ProjectProposalRevision) As ProjectProposalRevision Implements Business.IProjectProposalRevisionDao.Save
        Try
            ' An Id of -1 sends the revision through Merge. The value Merge returns is not kept,
            ' so both branches return the argument itself.
            If projectProposalRevision.Id = -1 Then
                m_GenericNhbDao.Merge(CType(session, SqlSession).Session, projectProposalRevision)
            Else
                m_GenericNhbDao.SaveOrUpdate(CType(session, SqlSession).Session, projectProposalRevision)
            End If
            Return projectProposalRevision
        Catch nhe As HibernateException
            Throw New RepositoryException(nhe.Message, nhe.InnerException)
        End Try
    End Function
End Class
