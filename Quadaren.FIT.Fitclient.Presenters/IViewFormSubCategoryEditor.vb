' Child view contract with a reset that takes no arguments and an update that takes a SubCategory.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormSubCategoryEditor
    Inherits IChildView

    Sub ResetView()
    Sub UpdateView(ByVal subCategory As SubCategory)
End Interface
