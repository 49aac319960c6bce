''' <summary>
''' Edits a single subcategory, using the selection kept in the shared `TaskSubCategory` singleton.
''' `RequestSubCategoryDescription` looks the subcategory up by description and makes it the
''' selection. Edits change its description. `Save` persists it, clears the selection and announces
''' the close. `Cancel` only announces the close.
''' </summary>
Public Class PresenterFormSubCategoryEditor

#Region "Constructor and destructor"
    Sub New(ByVal view As IViewFormSubCategoryEditor)
        Try
            Me.View = view
            Business.TaskCategory.Instance.GetAllCategories()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub
#End Region

#Region "Properties"
    Private Property View() As IViewFormSubCategoryEditor
#End Region

#Region "Public Methods"

    Public Sub Save()
        Try
            Business.TaskSubCategory.Instance.Save()
            Business.TaskSubCategory.Instance.ClearSelection()
            CloseView()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Public Sub Cancel()
        CloseView()
    End Sub

    Public Sub SetSelection(ByVal subCategory As Business.DataHolders.SubCategory)
        Business.TaskSubCategory.Instance.Add(subCategory)
    End Sub

    Public Sub UpdateSelelection(ByVal description As String)
        Business.TaskSubCategory.Instance.UpdateSubCategory(description)
    End Sub

    Public Sub SendChangedViewEvent()
        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))
    End Sub

#End Region

#Region "Private Methods"
    Public Sub RequestSubCategoryDescription(ByVal description As String)
        Try
            Dim subCategory As Business.DataHolders.SubCategory = Business.TaskSubCategory.Instance.GetSubCategoryByDescription(description)
            ' The lookup result goes to the task and the view exactly as returned, with no empty
            ' default like the role editor's.
            Business.TaskSubCategory.Instance.Add(subCategory)
            View.UpdateView(subCategory)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub CloseView()
        ' No event data is sent, so listeners can tell this close apart only by the sender's type.
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)
    End Sub
#End Region

End Class
