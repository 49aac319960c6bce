''' <summary>
''' Lists all roles for the role overview, removes roles, and asks the hosting form to open the
''' editor by sending an open-editor event. When the editor closes, it refreshes its view.
''' </summary>
Public Class PresenterFormRoleOverview

#Region "Properties"
    Private Property View() As IViewFormRoleOverview

    Public Property SelectedRoleId() As Integer
#End Region

#Region "Constructor"

    Sub New(view As IViewFormRoleOverview)
        Me.View = view
        SelectedRoleId = -1
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
    End Sub

#End Region

#Region "Public Methods"

    Public Sub RequestAllRoles()
        Try
            ' The list is emptied before refilling, so repeated requests do not duplicate rows.
            View.ClearExtendedListViewRole()
            Dim roles As IList(Of Business.DataHolders.Role) = Business.TaskRole.Instance.GetAllRoles()
            If Not roles Is Nothing Then
                For Each role As Business.DataHolders.Role In roles
                    Dim item As New CustomControls.FourStateListViewItem()
                    item.Text = role.Name
                    ' Each row's `Tag` holds the role id, while its text shows the name.
                    item.Tag = role.Id
                    View.AddToExtendedListViewRole(item)
                Next
            End If
            View.UpdateRole()
        Catch ex As Exception
            ' Unlike the editors, this presenter keeps the inner exception as well as the message.
            Throw New Exception(ex.Message, ex.InnerException)
        End Try
    End Sub

    Public Sub RemoveRole(id As Integer)
        Try
            Business.TaskRole.Instance.Remove(id)
        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try
    End Sub

    Public Sub Close()
        ' The overview is done with, so it leaves the shared dispatcher before it says so.
        RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        ' Because the handler was removed first, this presenter does not receive its own close.
        ' `PresenterFormRole` sees the overview as the sender and detaches.
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, New ClosedViewEvent)
    End Sub

    Public Sub ShowRoleEditor(name As String)
        ' If no role has this name, `Nothing` is sent as the selected data.
        Dim role As Business.DataHolders.Role = Business.TaskRole.Instance.GetRoleByName(name)
        DispatcherOpenRoleEditorViewEvent.SendOpenRoleEditorViewEvent(Me, New OpenEditorViewEvent(Of Business.DataHolders.Role)(PresenterFormRole.ROLE_EDITOR, role))
    End Sub

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))
    End Sub

    Private Sub ClosedView(sender As Object, e As ClosedViewEvent)
        If sender.GetType() Is GetType(PresenterFormRoleEditor) Then
            ' Only the view is refreshed here; the role list is not fetched again.
            View.UpdateRole()
        End If
    End Sub

#End Region

End Class
