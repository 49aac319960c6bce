''' <summary>
''' Child view contract with one part-description list, cleared and then filled item by item, and an
''' UpdateView call.
''' </summary>
Public Interface IViewFormPartDescriptionOverview
    Inherits IChildView

    Sub UpdateView()

    Sub ClearExtendedListViewPartDescription()
    Sub AddToExtendedListViewPartDescription(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)
End Interface
