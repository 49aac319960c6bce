''' <summary>
''' Presents editing of a single category. It forwards selections and description edits to the
''' shared TaskCategory singleton, and on save or cancel it announces its close on the closed-view
''' dispatcher. Listeners answer that close by showing the overview again and refreshing its
''' category list. The task's selection is cleared only after a successful save. A failed save is
''' rethrown with its message alone, and the view stays open.
''' </summary>
Public Class PresenterFormCategoryEditor

    Public Sub New(ByVal view As IViewFormCategoryEditor)

        Me.View = view

    End Sub

    Public Sub Save()

        Try
            Business.TaskCategory.Instance.Save()
            Business.TaskCategory.Instance.ClearSelection()

            CloseView()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    Public Sub Cancel()

        CloseView()

    End Sub

    Public Sub SetSelection(ByVal category As Business.DataHolders.Category)

        Business.TaskCategory.Instance.Add(category)

    End Sub

    Public Sub UpdateSelelection(ByVal description As String)

        Business.TaskCategory.Instance.UpdateCategory(description)

    End Sub

    Public Sub SendChangedViewEvent()

        DispatcherChangedViewEvent.SendChangedViewEvent(Me, New ChangedViewEvent(View.GetText, Nothing))

    End Sub

    Public Sub RequestCategoryByDescription(ByVal description As String)

        Try
            Dim category As Business.DataHolders.Category = Business.TaskCategory.Instance.GetCategoryByDescription(description)
            ' A description with no match gives a new, empty Category, so the editor starts blank
            ' for a new entry.
            If category Is Nothing Then
                category = New Business.DataHolders.Category
            End If

            Business.TaskCategory.Instance.Add(category)
            View.UpdateView(category)

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    Private Sub CloseView()

        DispatcherClosedViewEvent.SendClosedViewEvent(Me, Nothing)

    End Sub

    Private Property View() As IViewFormCategoryEditor

End Class
