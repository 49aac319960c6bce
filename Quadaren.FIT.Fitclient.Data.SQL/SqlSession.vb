Imports Quadaren.FIT.Fitclient.Business
Imports NHibernate

''' <summary>
''' An NHibernate session with its transaction; Dispose without Commit rolls back.
''' </summary>
Public Class SqlSession
    Implements ISessionDao

    Private ReadOnly m_Transaction As ITransaction

    Public Sub New(ByVal session As ISession)
        Me.Session = session
        m_Transaction = session.BeginTransaction()
    End Sub

    Public ReadOnly Property Session() As ISession

    Public Sub Commit() Implements ISessionDao.Commit
        m_Transaction.Commit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Transaction.Dispose()
        Session.Dispose()
    End Sub

End Class
