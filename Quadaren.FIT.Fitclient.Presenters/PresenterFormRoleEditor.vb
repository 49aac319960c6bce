''' <summary>
''' Edits a single role, using the selection kept in the shared `TaskRole` singleton. `RequestRole`
''' loads a role by id, or starts a new one, and makes it the selection. Edits change its name.
''' `Save` persists it, clears the selection and announces the close. `Cancel` announces the close
''' without clearing anything.
''' </summary>
Public Class PresenterFormRoleEditor

#Region "Properties"
    Private Property View() As IViewFormRoleEditor
#End Region

#Region "Constructor"
    Sub New(view As IViewFormRoleEditor)
        Me.View = view
    End Sub
#End Region

#Region "Public Methods"

    Public Sub Save()
        Try
            Business.TaskRole.Instance.Save()
            Business.TaskRole.Instance.ClearSelection()
            CloseView()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub Cancel()
        CloseView()
    End Sub

    Public Sub SetSelection(role As Business.DataHolders.Role)
        Business.TaskRole.Instance.Add(role)
    End Sub

    Public Sub UpdateSelelection(name As String)
        Business.TaskRole.Instance.UpdateName(name)
    End Sub

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))
    End Sub

#End Region

#Region "Private Methods"
    Public Sub RequestRole(id As Integer)
        Try
            Dim role As Business.DataHolders.Role = Business.TaskRole.Instance.GetRoleById(id)
            ' An unknown id produces an empty role, so the same editor also serves for creating a
            ' role.
            If role Is Nothing Then
                role = New Business.DataHolders.Role()
            End If
            Business.TaskRole.Instance.Add(role)
            View.UpdateView(role)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub CloseView()
        ' No event data is sent. Listeners such as `PresenterFormRole` and the overview decide
        ' what to do from the sender's type alone.
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)
    End Sub
#End Region

End Class
