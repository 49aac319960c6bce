' Project editor child view that receives a ProjectProposalRevision through UpdateView and
' refreshes its revision status separately.
Imports Quadaren.FIT.Fitclient.Business.DataHolders


Public Interface IViewProjectScreenAuditor
    Inherits IChildView, IViewFormProjectEditorChild

    Sub UpdateView(ByVal project As ProjectProposalRevision)
    Sub UpdateRevisionStatus()
End Interface
