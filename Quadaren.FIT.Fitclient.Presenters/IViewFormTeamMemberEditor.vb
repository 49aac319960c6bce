' Declares the team member editor view. UpdateView receives a whole TeamMember, and the
' parameterless Update methods refresh single parts of it. The team member, role and report-to
' combo boxes are each cleared and refilled with FourStateListViewItem entries.
Imports CustomControls
Imports Quadaren.FIT.Fitclient.Business.DataHolders


Public Interface IViewFormTeamMemberEditor
    Inherits IChildView

    Sub UpdateView(ByVal teamMember As TeamMember)
    Sub UpdateTeamMember()
    Sub UpdateReportTo()
    Sub UpdateRole()

    Sub ClearListViewComboBoxTeamMember()
    Sub AddToListViewComboBoxTeamMember(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of FourStateListViewItem))

    Sub ClearListViewComboBoxRole()
    ''' <summary>
    ''' Roles are added one item per call, while the other two combo boxes take a whole list at
    ''' once.
    ''' </summary>
    Sub AddToListViewComboBoxRole(ByVal fourStateListViewItem As FourStateListViewItem)

    Sub ClearListViewComboBoxReportTo()
    Sub AddToListViewComboBoxReportTo(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of FourStateListViewItem))

End Interface
