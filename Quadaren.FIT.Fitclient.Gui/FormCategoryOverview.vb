' A Windows Forms view that shows categories and their subcategories in two virtual-mode extended
' list views and hands each user action to a presenter built in the constructor. A MouseDown on
' either list records the pressed point and the row's id: the category id is kept on the presenter
' and the subcategory id on the form, with -1 meaning none. Remove, add and double-click handlers
' then act on those ids or points. The interface methods let a caller clear and refill each list's
' cache and then call UpdateCategory or UpdateSubCategory, which sorts, repaints and resets the
' buttons. The form also serves a host as a child view through its panel, toolstrip, title and
' ShowChild.
Imports CustomControls
Imports Quadaren.FIT.Fitclient.Presenters

Public Class FormCategoryOverview
    Implements IViewFormCategoryOverview
    Private Const SCREEN_NAME = "Category Overview"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The presenter is created after InitializeComponent, so it receives the form with its
        ' controls already built.
        Presenter = New PresenterFormCategoryOverview(Me)
        ' Both lists share this one comparator. Each sort handler sets its order and column before
        ' sorting, so no setting carries over from the other list.
        CacheComparator = New ExtendedListviewComparator
        ' Nothing is pressed yet, so these start disabled and MouseDown enables them.
        ToolStripButtonRemoveCategoryEnabled(False)
        ToolStripButtonRemoveSubCategoryEnabled(False)
        ToolStripButtonAddSubCategoryEnabled(False)
    End Sub

    Private Sub ToolStripButtonAddCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddCategory.Click
        ' Passes Nothing instead of a row's text, unlike the double-click path, which passes the
        ' pressed row's text.
        OpenCategoryEditor(Nothing)
    End Sub

    Private Sub ToolStripButtonRemoveCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemoveCategory.Click
        Try
            ' The category is the one the last MouseDown pressed, whose id MouseDown keeps; the
            ' row now under that point may be another one after the list scrolled.
            If Presenter.SelectedCatagoryId <> -1 Then
                If MessageBox.Show("Remove selected data?", "Question", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Presenter.RemoveCategory(Presenter.SelectedCatagoryId)
                    ' The id is reset before the reload, so the subcategory request below runs
                    ' with -1 and not with the removed id.
                    Presenter.SelectedCatagoryId = -1
                    ToolStripButtonAddSubCategoryEnabled(False)
                    Presenter.RequestAllCategories()
                    Presenter.RequestSubCategoriesForCategory(Presenter.SelectedCatagoryId)
                End If
            End If
        Catch ex As Exception
            ' On failure the message is shown and neither list is reloaded.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonAddSubCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAddSubCategory.Click
        ' The row is hit-tested again at the stored MouseDown point, and its text, not its id,
        ' goes to the editor.
        Dim clickedItem As ListViewItem = ListViewCategory.GetItemAt(MouseLocationCategory.X, MouseLocationCategory.Y)
        If clickedItem IsNot Nothing Then OpenSubCategoryEditor(clickedItem.Text)
    End Sub

    Private Sub ToolStripButtonRemoveSubCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonRemoveSubCategory.Click
        Try
            ' The subcategory the last MouseDown pressed, as for categories above.
            If SelectedSubCategoryId <> -1 Then
                If MessageBox.Show("Remove selected data?", "Question", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Presenter.RemoveSubCategory(SelectedSubCategoryId)
                    ' Only the subcategory list is reloaded, for the category that is still
                    ' pressed. The category list is left as it is.
                    Presenter.RequestSubCategoriesForCategory(Presenter.SelectedCatagoryId)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        Presenter.Close()
    End Sub

    Private Sub ListViewCategory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewCategory.DoubleClick
        Dim clickedItem As ListViewItem = ListViewCategory.GetItemAt(MouseLocationCategory.X, MouseLocationCategory.Y)
        ' DoubleClick carries no location, so the point from the MouseDown just before it is used.
        If clickedItem IsNot Nothing Then OpenCategoryEditor(clickedItem.Text)
    End Sub

    Private Sub ListViewCategory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewCategory.MouseDown
        MouseLocationCategory = e.Location
        ' This defaults to False, so a press on empty space disables Remove and Add Subcategory.
        ' The presenter's category id keeps its last value in that case.
        Dim categoryItemSelected As Boolean
        Dim clickedItem As ListViewItem = ListViewCategory.GetItemAt(MouseLocationCategory.X, MouseLocationCategory.Y)
        If clickedItem IsNot Nothing Then
            categoryItemSelected = True
            ' The row's Tag holds its id, for example a Tag of "7" becomes 7. Changing the
            ' category also reloads its subcategories at once.
            Presenter.SelectedCatagoryId = Convert.ToInt32(clickedItem.Tag)
            Presenter.RequestSubCategoriesForCategory(Presenter.SelectedCatagoryId)
        End If
        ToolStripButtonRemoveCategoryEnabled(categoryItemSelected)
        ToolStripButtonAddSubCategoryEnabled(categoryItemSelected)
    End Sub

    Private Sub ListViewSubCategory_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSubCategory.DoubleClick
        Dim clickedItem As ListViewItem = ListViewSubCategory.GetItemAt(MouseLocationSubCategory.X, MouseLocationSubCategory.Y)
        If clickedItem IsNot Nothing Then OpenSubCategoryEditor(clickedItem.Text)
    End Sub

    Private Sub ListViewSubCategory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewSubCategory.MouseDown
        MouseLocationSubCategory = e.Location
        Dim subCategoryItemSelected As Boolean
        Dim clickedItem As ListViewItem = ListViewSubCategory.GetItemAt(MouseLocationSubCategory.X, MouseLocationSubCategory.Y)
        If clickedItem IsNot Nothing Then subCategoryItemSelected = True
        ' -1 means no subcategory is pressed, as for categories.
        SelectedSubCategoryId = If(clickedItem IsNot Nothing, Convert.ToInt32(clickedItem.Tag), -1)
        ToolStripButtonRemoveSubCategoryEnabled(subCategoryItemSelected)
    End Sub

    Private Sub SortListViewCategory(ByVal sender As Object, ByVal e As SortVirtualExtendedListviewEventArgs) Handles ListViewCategory.SortVirtualExtendedListview
        ' For example, a header click on column 2 sets ColumnIndex 2 and the requested order, and
        ' then sorts the cache in place. Invalidate repaints, because a virtual list draws its
        ' rows from the cache.
        CacheComparator.Order = e.Order
        CacheComparator.ColumnIndex = e.ColumnIndex
        ListViewCategory.VirtualModeCache.Sort(CacheComparator)
        ListViewCategory.Invalidate()
    End Sub

    Private Sub SortListViewSubCategory(ByVal sender As Object, ByVal e As SortVirtualExtendedListviewEventArgs) Handles ListViewSubCategory.SortVirtualExtendedListview
        CacheComparator.Order = e.Order
        CacheComparator.ColumnIndex = e.ColumnIndex
        ListViewSubCategory.VirtualModeCache.Sort(CacheComparator)
        ListViewSubCategory.Invalidate()
    End Sub

    Private Sub OpenCategoryEditor(ByVal description As String)
        ' Close stays disabled while an editor is open and is enabled again only by UpdateView.
        ToolStripButtonCloseEnabled(False)
        Presenter.ShowCategoryEditor(description)
    End Sub

    Private Sub OpenSubCategoryEditor(ByVal description As String)
        ToolStripButtonCloseEnabled(False)
        Presenter.ShowSubCategoryEditor(description)
    End Sub

    Private Sub ToolStripButtonRemoveCategoryEnabled(ByVal enable As Boolean)
        ToolStripButtonRemoveCategory.Enabled = enable
    End Sub

    Private Sub ToolStripButtonRemoveSubCategoryEnabled(ByVal enable As Boolean)
        ToolStripButtonRemoveSubCategory.Enabled = enable
    End Sub

    Private Sub ToolStripButtonAddSubCategoryEnabled(ByVal enable As Boolean)
        ToolStripButtonAddSubCategory.Enabled = enable
    End Sub

    Private Sub ToolStripButtonCloseEnabled(ByVal enable As Boolean)
        ToolStripButtonClose.Enabled = enable
    End Sub

    Private Property Presenter As PresenterFormCategoryOverview

    Private Property MouseLocationCategory As Point

    Private Property MouseLocationSubCategory As Point

    Private Property SelectedSubCategoryId As Integer = -1

    Private Property CacheComparator As ExtendedListviewComparator

    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements IChildView.GetChildPanel
        ' This view has no child panel.
        Return Nothing
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements IChildView.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetText() As String Implements IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements IChildView.GetToolstrip
        Return ToolStripMain
    End Function

    Public Sub ShowChild() Implements IChildView.ShowChild
        Try
            Presenter.RequestAllCategories()
            ' Subcategories are reloaded only if a category was pressed earlier, so returning to
            ' the screen keeps both lists in step.
            If Not Presenter.SelectedCatagoryId.Equals(-1) Then Presenter.RequestSubCategoriesForCategory(Presenter.SelectedCatagoryId)
            Me.Show()
            ' Called after Show, so the form is already visible when the event goes out.
            Presenter.SendChangedViewEvent()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements IChildView.UpdateTopLevel
        ' Passing False lets the host embed the form inside its own panel.
        Me.SetTopLevel(value)
    End Sub

    Public Sub UpdateCategory() Implements IViewFormCategoryOverview.UpdateCategory
        UpdateView(ListViewCategory)
    End Sub

    Public Sub UpdateSubCategory() Implements IViewFormCategoryOverview.UpdateSubCategory
        UpdateView(ListViewSubCategory)
    End Sub

    Private Sub UpdateView(ByVal listView As ExtendedListView)
        ' Each list update disables both remove buttons, so the user must press a row again. Add
        ' Subcategory and the stored ids are left unchanged.
        ToolStripButtonRemoveCategoryEnabled(False)
        ToolStripButtonRemoveSubCategoryEnabled(False)
        ToolStripButtonCloseEnabled(True)
        ' Sorting before Invalidate makes the repaint show the refilled cache in the current
        ' order.
        listView.Sort()
        listView.Invalidate()
    End Sub

    Public Sub ClearExtendedListViewCategory() Implements IViewFormCategoryOverview.ClearExtendedListViewCategory
        ' The cache is cleared and then filled item by item. Nothing is redrawn until
        ' UpdateCategory runs.
        ListViewCategory.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToExtendedListViewCategory(fourStateListViewItem As FourStateListViewItem) Implements IViewFormCategoryOverview.AddToExtendedListViewCategory
        ListViewCategory.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

    Public Sub ClearExtendedListViewSubCategory() Implements IViewFormCategoryOverview.ClearExtendedListViewSubCategory
        ' This clears only the subcategory cache. The rows stay on screen until UpdateSubCategory
        ' repaints the list.
        ListViewSubCategory.VirtualModeCache.Clear()
    End Sub

    Public Sub AddToExtendedListViewSubCategory(fourStateListViewItem As FourStateListViewItem) Implements IViewFormCategoryOverview.AddToExtendedListViewSubCategory
        ListViewSubCategory.VirtualModeCache.Add(fourStateListViewItem)
    End Sub

End Class
