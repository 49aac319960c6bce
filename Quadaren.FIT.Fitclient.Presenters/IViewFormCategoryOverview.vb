''' <summary>
''' Child view contract with two lists, categories and sub-categories, each emptied by a clear call
''' and filled one FourStateListViewItem at a time, plus an update call for each list.
''' </summary>
Public Interface IViewFormCategoryOverview
    Inherits IChildView

    Sub UpdateCategory()
    Sub UpdateSubCategory()

    Sub ClearExtendedListViewCategory()
    Sub AddToExtendedListViewCategory(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)

    Sub ClearExtendedListViewSubCategory()
    Sub AddToExtendedListViewSubCategory(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)
End Interface
