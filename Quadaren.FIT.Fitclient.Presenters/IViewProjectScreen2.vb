' Project editor child view declaring just UpdateView, which receives a ProjectProposalRevision.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewProjectScreen2
    Inherits IChildView, IViewFormProjectEditorChild

    Sub UpdateView(ByVal project As ProjectProposalRevision)
End Interface
