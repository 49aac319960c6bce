Option Strict Off
Option Explicit On

Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports NHibernate.Criterion

Public Class SqlProjectProposalName

    Implements IProjectProposalNameDao

    'nhbDao Instance
    Private m_GenericNhbDao As New GenericNhbDao(Of ProjectProposalName)

    ''' <summary>
    ''' Returns every ProjectProposalName with no filter or order passed. There is no Try here,
    ''' so an HibernateException reaches the caller unwrapped.
    ''' </summary>
    Public Function GetAllProjectProposalNames(ByVal session As ISessionDao) As System.Collections.Generic.IList(Of ProjectProposalName) Implements Business.IProjectProposalNameDao.GetAllProjectProposalNames

        Return m_GenericNhbDao.GetAll(CType(session, SqlSession).Session)

    End Function


End Class
