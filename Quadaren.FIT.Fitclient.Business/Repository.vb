''' <summary>
''' Where the business layer reaches the store and Word: the program's start hands in the
''' factories. Each Task call runs in a session of its own.
''' </summary>
Public NotInheritable Class Repository

    Private Sub New()
    End Sub

    Public Shared Property DaoFactory() As IDaoFactory

    Public Shared Property WordFactory() As IWordFactory

    Friend Shared Function Read(Of T)(ByVal query As Func(Of ISessionDao, T)) As T
        Using session As ISessionDao = DaoFactory.OpenSession()
            Return query(session)
        End Using
    End Function

    Friend Shared Sub Write(ByVal change As Action(Of ISessionDao))
        Using session As ISessionDao = DaoFactory.OpenSession()
            change(session)
            session.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' The first item of a DAO's list, or Nothing for an empty list.
    ''' </summary>
    Friend Shared Function First(Of T As Class)(ByVal items As IList(Of T)) As T
        If items Is Nothing OrElse items.Count = 0 Then
            Return Nothing
        End If
        Return items(0)
    End Function

End Class
