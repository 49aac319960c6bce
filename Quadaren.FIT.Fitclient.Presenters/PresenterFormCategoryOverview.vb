' Fills the category and subcategory list views from the TaskCategory and TaskSubCategory
' singletons, and removes entries by id. Each list item shows a description and carries the
' record's id in Tag, which the view can hand back for follow-up requests. Editors are not opened
' here. Instead the presenter looks up the chosen record and sends it through the open-editor
' dispatchers that the category presenter listens to. It also listens on the shared closed-view
' dispatcher to refresh a list when an editor closes, and it leaves that dispatcher in Close
' before announcing its own close.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports Quadaren.FIT.Fitclient.Business
Imports Quadaren.FIT.Fitclient.CustomControls
Imports System.Windows.Forms

Public Class PresenterFormCategoryOverview

    Public Sub New(ByVal view As IViewFormCategoryOverview)

        Me.View = view
        ' -1 stays until the selected category is set; ShowSubCategoryEditor attaches the category
        ' with this id to the subcategory it opens.
        SelectedCatagoryId = -1
        AddHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView

    End Sub

    Public Sub RequestAllCategories()

        Try
            ' Clearing first makes repeated requests replace the list rather than append to it. A
            ' null result leaves the list empty but still refreshed.
            View.ClearExtendedListViewCategory()
            Dim categories As IList(Of Category) = TaskCategory.Instance.GetAllCategories

            If Not categories Is Nothing Then
                For Each currentCategory In categories

                    Dim item As New FourStateListViewItem
                    item.Text = currentCategory.Description
                    item.Tag = currentCategory.Id
                    View.AddToExtendedListViewCategory(item)

                Next
            End If
            View.UpdateCategory()

        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub RequestSubCategoriesForCategory(ByVal categoryId As Integer)

        Try
            ' Same clear-fill-refresh sequence as for categories, limited to the subcategories of
            ' the given category id.
            View.ClearExtendedListViewSubCategory()
            Dim subcategories As IList(Of Business.DataHolders.SubCategory) = TaskSubCategory.Instance.GetSubCategoriesByCategoryId(categoryId)

            If Not subcategories Is Nothing Then
                For Each currentSubCategory In subcategories

                    Dim item As New FourStateListViewItem
                    item.Text = currentSubCategory.Description
                    item.Tag = currentSubCategory.Id
                    View.AddToExtendedListViewSubCategory(item)

                Next
            End If
            View.UpdateSubCategory()

        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub RemoveCategory(ByVal id As Integer)

        Try
            TaskCategory.Instance.Remove(id)

        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub RemoveSubCategory(ByVal id As Integer)

        Try
            TaskSubCategory.Instance.Remove(id)

        Catch ex As Exception
            Throw New Exception(ex.Message, ex.InnerException)
        End Try

    End Sub

    Public Sub Close()

        ' The main presenter answers this sender type by closing categories and showing the
        ' overview. This presenter is done with, so it leaves the shared dispatcher first.
        RemoveHandler DispatcherClosedViewEvent.ClosedView, AddressOf ClosedView
        DispatcherClosedViewEvent.SendClosedViewEvent(Me, New ClosedViewEvent())

    End Sub

    Public Sub ShowCategoryEditor( _
    ByVal description As String)

        ' Whatever the lookup returns, including no match, is sent unchanged as the editor's data.
        Dim selectedCategory As Category = TaskCategory.Instance.GetCategoryByDescription(description)

        DispatcherOpenCategoryEditorViewEvent.SendOpenCategoryEditorViewEvent( _
        Me, New OpenEditorViewEvent(Of Category)(PresenterFormCategory.CATEGORY_EDITOR, selectedCategory))

    End Sub

    Public Sub ShowSubCategoryEditor( _
    ByVal description As String)

        Dim selectedSubCategory As Business.DataHolders.SubCategory = TaskSubCategory.Instance.GetSubCategoryByDescription(description)
        ' The lookup result is dereferenced here, so the description must match an existing
        ' subcategory or a NullReferenceException follows.
        selectedSubCategory.Category = TaskCategory.Instance.GetCategoryById(SelectedCatagoryId)

        DispatcherOpenSubCategoryEditorViewEvent.SendOpenSubCategoryEditorViewEvent( _
        Me, New OpenEditorViewEvent(Of Business.DataHolders.SubCategory)(PresenterFormCategory.SUB_CATEGORY_EDITOR, selectedSubCategory))

    End Sub


    Public Sub SendChangedViewEvent()

        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))

    End Sub

    Private Sub ClosedView( _
    ByVal sender As Object, _
    ByVal e As ClosedViewEvent)

        ' Only the list that belongs to the closed editor is refreshed. Closes from other senders
        ' change nothing.
        If sender.GetType Is GetType(PresenterFormCategoryEditor) Then
            View.UpdateCategory()
        ElseIf sender.GetType() Is GetType(PresenterFormSubCategoryEditor) Then
            View.UpdateSubCategory()
        End If

    End Sub

    Public Property SelectedCatagoryId() As Integer

    Private Property View() As IViewFormCategoryOverview


End Class
