' Child view contract with a reset that takes no arguments and an update that takes a
' FormDescription.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormPartDescriptionEditor
    Inherits IChildView

    Sub ResetView()
    Sub UpdateView(ByVal formDescription As FormDescription)
End Interface
