''' <summary>
''' Child view contract with one role list, cleared and then filled item by item, and an UpdateRole
''' call.
''' </summary>
Public Interface IViewFormRoleOverview
    Inherits IChildView

    Sub UpdateRole()

    Sub ClearExtendedListViewRole()
    Sub AddToExtendedListViewRole(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)
End Interface
