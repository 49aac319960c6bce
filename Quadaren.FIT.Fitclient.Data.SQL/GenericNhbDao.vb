Imports NHibernate
Imports NHibernate.Criterion
Imports NHibernate.Transform

''' <summary>
''' Queries and changes of one holder type through an NHibernate session.
''' </summary>
Public Class GenericNhbDao(Of T As Class)

    Public Function GetAll(ByVal session As ISession) As IList(Of T)
        Return session.CreateCriteria(GetType(T)).List(Of T)()
    End Function

    ''' <summary>
    ''' orders may be Nothing.
    ''' </summary>
    Public Function GetForCriteria(ByVal session As ISession, ByVal criteria As ICriterion(), ByVal orders As Order()) As IList(Of T)
        Return CreateCriteria(session, criteria, orders).List(Of T)()
    End Function

    ''' <summary>
    ''' Each T carries only the projected properties, set by their aliases.
    ''' </summary>
    Public Function GetForCriteriaAndProjection(ByVal session As ISession, ByVal criteria As ICriterion(), ByVal orders As Order(), ByVal projections As IProjection()) As IList(Of T)
        Dim projectionList As ProjectionList = NHibernate.Criterion.Projections.ProjectionList()
        For Each projection As IProjection In projections
            projectionList.Add(projection)
        Next
        Return CreateCriteria(session, criteria, orders) _
            .SetProjection(projectionList) _
            .SetResultTransformer(Transformers.AliasToBean(Of T)()) _
            .List(Of T)()
    End Function

    Public Sub Delete(ByVal session As ISession, ByVal entity As T)
        session.Delete(entity)
    End Sub

    Public Sub SaveOrUpdate(ByVal session As ISession, ByVal entity As T)
        session.SaveOrUpdate(entity)
    End Sub

    ''' <summary>
    ''' Stores a copy of entity; entity itself gets the stored copy's id.
    ''' </summary>
    Public Sub Merge(ByVal session As ISession, ByVal entity As T)
        Dim stored As T = session.Merge(entity)
        session.SessionFactory.GetClassMetadata(GetType(T)).SetIdentifier(entity, session.GetIdentifier(stored))
    End Sub

    Private Shared Function CreateCriteria(ByVal session As ISession, ByVal criteria As ICriterion(), ByVal orders As Order()) As ICriteria
        Dim result As ICriteria = session.CreateCriteria(GetType(T))
        For Each criterion As ICriterion In criteria
            result.Add(criterion)
        Next
        If orders IsNot Nothing Then
            For Each order As Order In orders
                result.AddOrder(order)
            Next
        End If
        Return result
    End Function

End Class
