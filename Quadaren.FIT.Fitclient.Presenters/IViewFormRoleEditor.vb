' Child view contract with a reset that takes no arguments and an update that takes a Role.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormRoleEditor
    Inherits IChildView

    Sub ResetView()
    Sub UpdateView(ByVal role As Role)
End Interface
