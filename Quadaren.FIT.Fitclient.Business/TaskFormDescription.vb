''' <summary>
''' The description shown on each form, and the one being edited: Add selects a copy,
''' UpdateFormDescription changes it, Save stores it.
''' </summary>
Public Class TaskFormDescription

    ''' <summary>
    ''' A single shared instance, so the selection outlives each call from the admin screen.
    ''' </summary>
    Public Shared ReadOnly Instance As New TaskFormDescription

    ''' <summary>
    ''' Set only by Add and cleared by ClearSelection; UpdateFormDescription and Save dereference
    ''' it, so Add must run first.
    ''' </summary>
    Private m_Selection As FormDescription

    Private Sub New()
    End Sub

    Public Function GetAllFormDescriptions() As IList(Of FormDescription)
        Return Repository.Read(Function(session) Repository.DaoFactory.FormDescriptionDao.GetAllFormDescriptions(session))
    End Function

    ''' <summary>
    ''' A new FormDescription, with FormName Nothing, when the form has no stored description.
    ''' </summary>
    Public Function GetDescriptionByFormName(ByVal formName As String) As FormDescription
        ' Repository.First yields Nothing for an empty list; the replacement has Id -1 with
        ' Description and FormName Nothing, so the caller fills both through UpdateFormDescription
        ' before Save.
        Dim formDescription As FormDescription = Repository.Read(Function(session) Repository.First(Repository.DaoFactory.FormDescriptionDao.GetFormDescriptionByFormName(session, formName)))
        If formDescription Is Nothing Then
            formDescription = New FormDescription
        End If
        Return formDescription
    End Function

    Public Function GetDescriptionById(ByVal id As Integer) As FormDescription
        Return Repository.Read(Function(session) Repository.First(Repository.DaoFactory.FormDescriptionDao.GetFormDescriptionById(session, id)))
    End Function

    Public Sub Add(ByVal formDescription As FormDescription)
        m_Selection = formDescription.DeepClone()
    End Sub

    ''' <summary>
    ''' Changes the copy only; nothing reaches the store until Save.
    ''' </summary>
    Public Sub UpdateFormDescription(ByVal description As String, ByVal formName As String)
        m_Selection.Description = description
        m_Selection.FormName = formName
    End Sub

    Public Sub Save()
        ' Saves inside its own session, which Repository.Write commits only when the DAO call
        ' returns without an exception; otherwise the session is disposed uncommitted and the
        ' change is not kept.
        Repository.Write(Sub(session) Repository.DaoFactory.FormDescriptionDao.Save(session, m_Selection))
    End Sub

    Public Sub ClearSelection()
        m_Selection = Nothing
    End Sub

    Public Sub Remove(ByVal id As Integer)
        ' Lookup and removal run in one session and are committed together.
        Repository.Write(Sub(session)
                             Dim dao As IFormDescriptionDao = Repository.DaoFactory.FormDescriptionDao
                             dao.Remove(session, Repository.First(dao.GetFormDescriptionById(session, id)))
                         End Sub)
    End Sub

End Class
