''' <summary>
''' The admin lists and the main window, through their presenters down to PostgreSQL.
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' xUnit builds a new AdminTests instance for every test, so TestStore.Reset runs before each
    ''' one. Assertions such as a category list holding exactly "ICT" depend on starting with no
    ''' categories, sub-categories, roles or part descriptions of the test's own.
    ''' </summary>
    Public Sub New()
        TestStore.Reset()
    End Sub

    ''' <summary>
    ''' Opens the editor the way the category view does: the overview sends the holder it looked
    ''' up and the editor presenter selects it.
    ''' </summary>
    Private Shared Function OpenCategoryEditor(ByVal overview As PresenterFormCategoryOverview, ByVal description As String) As PresenterFormCategoryEditor
        ' The editor gets its own RecordingView. Its holder arrives only through the dispatcher
        ' event that ShowCategoryEditor raises, so the handler must be attached before that call.
        Dim editor As New PresenterFormCategoryEditor(New RecordingView)
        ' Dispatcher events are declared on the type and shared by every presenter. The lambda
        ' hands the holder the overview looked up to this one editor.
        Dim handler As DispatcherOpenCategoryEditorViewEvent.OpenCategoryEditorViewEventHandler = Sub(sender, e) editor.SetSelection(e.SelectedData)
        AddHandler DispatcherOpenCategoryEditorViewEvent.OpenCategoryEditorView, handler
        overview.ShowCategoryEditor(description)
        ' Detaching right after the call keeps this editor from receiving holders that later calls
        ' or later tests send through the same shared event.
        RemoveHandler DispatcherOpenCategoryEditorViewEvent.OpenCategoryEditorView, handler
        Return editor
    End Function

    ''' <summary>
    ''' Same wiring as OpenCategoryEditor, but through the sub-category dispatcher.
    ''' </summary>
    Private Shared Function OpenSubCategoryEditor(ByVal overview As PresenterFormCategoryOverview, ByVal description As String) As PresenterFormSubCategoryEditor
        Dim editor As New PresenterFormSubCategoryEditor(New RecordingView)
        Dim handler As DispatcherOpenSubCategoryEditorViewEvent.OpenSubCategoryEditorViewEventHandler = Sub(sender, e) editor.SetSelection(e.SelectedData)
        AddHandler DispatcherOpenSubCategoryEditorViewEvent.OpenSubCategoryEditorView, handler
        overview.ShowSubCategoryEditor(description)
        RemoveHandler DispatcherOpenSubCategoryEditorViewEvent.OpenSubCategoryEditorView, handler
        Return editor
    End Function

    <Fact>
    Public Sub CategoriesAndSubCategoriesAreAddedEditedAndRemoved()
        Dim view As New RecordingView
        Dim overview As New PresenterFormCategoryOverview(view)

        ' Opening with Nothing and saving "IT" adds a category. Opening with "IT" and saving "ICT"
        ' renames it, which is why only "ICT" is listed afterwards.
        Dim editor As PresenterFormCategoryEditor = OpenCategoryEditor(overview, Nothing)
        editor.UpdateSelelection("IT")
        editor.Save()
        editor = OpenCategoryEditor(overview, "IT")
        editor.UpdateSelelection("ICT")
        editor.Save()
        overview.RequestAllCategories()
        Assert.Equal({"ICT"}, view.Texts("Category"))

        ' view.Item finds a listed item by its text. Its Tag carries the database id, which the
        ' overview takes for SelectedCatagoryId and for removals.
        overview.SelectedCatagoryId = CInt(view.Item("Category", "ICT").Tag)
        ' "ICT" names the category, not a sub-category, so the save that follows adds "Laptops".
        ' The single "Notebooks" entry asserted below shows the second save renamed that row
        ' rather than adding another.
        Dim subEditor As PresenterFormSubCategoryEditor = OpenSubCategoryEditor(overview, "ICT")
        subEditor.UpdateSelelection("Laptops")
        subEditor.Save()
        subEditor = OpenSubCategoryEditor(overview, "Laptops")
        subEditor.UpdateSelelection("Notebooks")
        subEditor.Save()
        ' The view's lists change only when a Request call writes to them, so every assertion is
        ' preceded by a fresh request.
        overview.RequestSubCategoriesForCategory(overview.SelectedCatagoryId)
        Assert.Equal({"Notebooks"}, view.Texts("SubCategory"))

        overview.RemoveSubCategory(CInt(view.Item("SubCategory", "Notebooks").Tag))
        overview.RequestSubCategoriesForCategory(overview.SelectedCatagoryId)
        Assert.Empty(view.Texts("SubCategory"))
        overview.RemoveCategory(overview.SelectedCatagoryId)
        overview.RequestAllCategories()
        Assert.Empty(view.Texts("Category"))
    End Sub

    <Fact>
    Public Sub CancellingACategoryEditLeavesTheStoredOneUnchanged()
        ' The row is seeded with SQL, so only the cancel path goes through the editor.
        TestStore.Execute("INSERT INTO category (description) VALUES ('Finance')")
        Dim view As New RecordingView
        Dim overview As New PresenterFormCategoryOverview(view)

        Dim editor As PresenterFormCategoryEditor = OpenCategoryEditor(overview, "Finance")
        editor.UpdateSelelection("Money")
        ' The final list holds "Finance" but not "Money", so nothing from the cancelled edit
        ' reached the store.
        editor.Cancel()
        ' A new category opened after the cancel does not take over the cancelled edit.
        editor = OpenCategoryEditor(overview, Nothing)
        editor.UpdateSelelection("Legal")
        editor.Save()

        overview.RequestAllCategories()
        ' The overview's listing order is not under test, so the texts are sorted before
        ' comparing.
        Assert.Equal({"Finance", "Legal"}, view.Texts("Category").OrderBy(Function(text) text))
    End Sub

    <Fact>
    Public Sub ASubCategoryStaysWithItsCategory()
        ' The category_id values 1 and 2 rely on the reset leaving category ids to start at 1 in
        ' insert order. That makes "Laptops" belong to IT and "Hiring" to HR.
        TestStore.Execute("INSERT INTO category (description) VALUES ('IT'), ('HR');" &
                          "INSERT INTO sub_category (description, category_id) VALUES ('Laptops', 1), ('Hiring', 2)")
        Dim view As New RecordingView
        Dim overview As New PresenterFormCategoryOverview(view)
        ' With IT selected, the renamed row must stay under category 1. The two requests below
        ' check both lists: IT shows only "Desktops", and HR is untouched.
        overview.SelectedCatagoryId = 1

        Dim subEditor As PresenterFormSubCategoryEditor = OpenSubCategoryEditor(overview, "Laptops")
        subEditor.UpdateSelelection("Desktops")
        subEditor.Save()

        overview.RequestSubCategoriesForCategory(1)
        Assert.Equal({"Desktops"}, view.Texts("SubCategory"))
        overview.RequestSubCategoriesForCategory(2)
        Assert.Equal({"Hiring"}, view.Texts("SubCategory"))
    End Sub

    <Fact>
    Public Sub PartDescriptionsAreAddedEditedAndRemovedAndShownOnTheirScreen()
        Dim view As New RecordingView
        ' The overview and the editor write to one RecordingView, so view.Shown and view.Texts
        ' hold whatever either presenter wrote last.
        Dim overview As New PresenterFormPartDescriptionOverview(view)
        Dim editor As New PresenterFormPartDescriptionEditor(view)

        ' A form with no description yet gets a new one for its name.
        editor.RequestDescriptionForForm("FormProjectScreen2")
        ' view.Shown holds the holder the editor last showed. For a form with no stored
        ' description, the editor fills in FormName itself; the task alone leaves it Nothing, as
        ' AFormWithoutDescriptionShowsAnEmptyOne checks.
        Assert.Equal("FormProjectScreen2", DirectCast(view.Shown, FormDescription).FormName)
        ' The second argument is the form name, stored together with the text.
        editor.UpdateSelelection("Why the project is needed", "FormProjectScreen2")
        editor.Save()
        ' Requesting the same form after the save loads the stored row. The second save therefore
        ' updates it, and the overview lists the form only once.
        editor.RequestDescriptionForForm("FormProjectScreen2")
        editor.UpdateSelelection("Why, and what is in and out", "FormProjectScreen2")
        editor.Save()

        overview.RequestAllPartDescriptions()
        Assert.Equal({"FormProjectScreen2"}, view.Texts("PartDescription"))
        ' The text is read back through the shared TaskFormDescription singleton, so it comes from
        ' the store and not from the view.
        Assert.Equal("Why, and what is in and out", TaskFormDescription.Instance.GetDescriptionByFormName("FormProjectScreen2").Description)

        overview.Remove(CInt(view.Item("PartDescription", "FormProjectScreen2").Tag))
        overview.RequestAllPartDescriptions()
        Assert.Empty(view.Texts("PartDescription"))

        ' The store refuses a description without its form, as a RepositoryException.
        editor.RequestDescriptionForForm("FormProjectScreen3")
        editor.UpdateSelelection("No form chosen", Nothing)
        ' Save is called on the singleton directly, and it throws for a description without a
        ' form. The editor's UpdateSelelection has therefore changed the singleton's current
        ' selection, not a copy kept by the presenter.
        Assert.Throws(Of RepositoryException)(Sub() TaskFormDescription.Instance.Save())
    End Sub

    <Fact>
    Public Sub AFormWithoutDescriptionShowsAnEmptyOne()
        ' Asked through the task instead of the editor, an unknown form gives a holder with both
        ' FormName and Description Nothing.
        Dim description As FormDescription = TaskFormDescription.Instance.GetDescriptionByFormName("FormProjectScreen6")
        Assert.Null(description.FormName)
        Assert.Null(description.Description)
    End Sub

    <Fact>
    Public Sub RolesAreAddedRenamedAndRemoved()
        Dim view As New RecordingView
        Dim overview As New PresenterFormRoleOverview(view)
        Dim editor As New PresenterFormRoleEditor(view)
        ' Unlike the category helpers, one editor stays attached for both ShowRoleEditor calls.
        ' Finally detaches it from the shared event even if a call throws.
        Dim handler As DispatcherOpenRoleEditorViewEvent.OpenRoleEditorViewEventHandler = Sub(sender, e) editor.SetSelection(e.SelectedData)
        AddHandler DispatcherOpenRoleEditorViewEvent.OpenRoleEditorView, handler
        Try
            ' Nothing opens a new role, so the save adds "Tester". Opening with "Tester" makes the
            ' next save a rename, which leaves one role.
            overview.ShowRoleEditor(Nothing)
            editor.UpdateSelelection("Tester")
            editor.Save()
            overview.ShowRoleEditor("Tester")
            editor.UpdateSelelection("Analyst")
            editor.Save()
        Finally
            RemoveHandler DispatcherOpenRoleEditorViewEvent.OpenRoleEditorView, handler
        End Try

        overview.RequestAllRoles()
        Assert.Equal({"Analyst"}, view.Texts("Role"))
        overview.RemoveRole(CInt(view.Item("Role", "Analyst").Tag))
        overview.RequestAllRoles()
        Assert.Empty(view.Texts("Role"))
    End Sub

    <Fact>
    Public Sub TheEmployeePickersListOnlyEmployeesInService()
        ' Each employee's ToString is compared after sorting, since the order GetAllEmployees
        ' returns is not part of the rule. Only the in-service employees of the test data may
        ' appear.
        Dim names As IEnumerable(Of String) = TaskEmployee.Instance.GetAllEmployees().Select(Function(employee) employee.ToString())
        Assert.Equal({"Ann Creator", "Bob Auditor"}, names.OrderBy(Function(name) name))
    End Sub

End Class
