''' <summary>
''' Child view contract with a name list and a revision list, each cleared and then filled one
''' FourStateListViewItem at a time, plus update calls and an on/off admin switch.
''' </summary>
Public Interface IViewFormOverview
    Inherits IChildView

    Sub UpdateNames()
    Sub UpdateRevisions()

    Sub AdminFunction(ByVal enabled As Boolean)

    Sub ClearExtendedListViewName()
    Sub AddToExtendedListViewName(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)

    Sub ClearExtendedListViewRevision()
    Sub AddToExtendedListViewRevision(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)

End Interface
