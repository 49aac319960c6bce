' Child view contract with a reset that takes no data and an update that takes a Category.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormCategoryEditor
    Inherits IChildView

    Sub ResetView()
    Sub UpdateView(ByVal category As Category)
End Interface
