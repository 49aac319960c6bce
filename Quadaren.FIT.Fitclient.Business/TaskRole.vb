''' <summary>
''' Roles of team members, and the role being edited: Add selects a copy, UpdateName changes it,
''' Save stores it.
''' </summary>
Public Class TaskRole

    Public Shared ReadOnly Instance As New TaskRole

    Private m_Selection As Role

    Private Sub New()
    End Sub

    Public Function GetAllRoles() As IList(Of Role)
        Return Repository.Read(Function(session) Repository.DaoFactory.RoleDao.GetAllRoles(session))
    End Function

    Public Function GetRoleById(ByVal id As Integer) As Role
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.RoleDao.GetRoleById(session, id)))
    End Function

    ''' <summary>
    ''' A new, empty role when none has this name, so the editor can create it.
    ''' </summary>
    Public Function GetRoleByName(ByVal name As String) As Role
        Dim role As Role = Repository.Read(Function(session) Repository.First(Repository.DaoFactory.RoleDao.GetRoleByName(session, name)))
        If role Is Nothing Then
            role = New Role
        End If
        Return role
    End Function

    Public Sub Add(ByVal role As Role)
        m_Selection = role.DeepClone()
    End Sub

    Public Sub UpdateName(ByVal name As String)
        m_Selection.Name = name
    End Sub

    Public Sub Save()
        Repository.Write(Sub(session) Repository.DaoFactory.RoleDao.Save(session, m_Selection))
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub Remove(ByVal id As Integer)
        Repository.Write(Sub(session)
                             Dim dao As IRoleDao = Repository.DaoFactory.RoleDao
                             dao.Remove(session, Repository.First(dao.GetRoleById(session, id)))
                         End Sub)
    End Sub

End Class
