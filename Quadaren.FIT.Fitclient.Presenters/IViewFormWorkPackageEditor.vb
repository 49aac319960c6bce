' Declares the work package editor view: UpdateView takes a WorkPackage, and the responsible combo
' box gets one FourStateListViewItem per call.
Imports CustomControls
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormWorkPackageEditor
    Inherits IChildView

    Sub UpdateView(ByVal workPackage As WorkPackage)
    Sub UpdateResposible()

    Sub ClearListViewComboBoxResponsible()
    Sub AddToListViewComboBoxResponsible(ByVal fourStateListViewItem As FourStateListViewItem)

End Interface
