' Child view contract whose single extra call hands it a Milestone.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormMilestoneEditor
    Inherits IChildView

    Sub UpdateView(ByVal milestone As Milestone)
End Interface
