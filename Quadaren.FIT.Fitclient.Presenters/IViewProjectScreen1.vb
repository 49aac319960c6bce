' Declares a project editing screen view that is both an IChildView and an
' IViewFormProjectEditorChild. UpdateView receives a whole ProjectProposalRevision, while the
' parameterless Update methods refresh one field each. Only UpdateCreator takes its value, a
' Creator, as an argument.
Imports Quadaren.FIT.Fitclient.Business.DataHolders
Imports CustomControls

Public Interface IViewProjectScreen1
    Inherits IChildView, IViewFormProjectEditorChild

    Sub UpdateView(ByVal project As ProjectProposalRevision)
    Sub UpdateCatagory()
    Sub UpdateSubCatagory()
    Sub UpdateCreator(ByVal creator As Business.DataHolders.Creator)
    Sub UpdateAuditor()
    Sub UpdateSponsor()
    Sub UpdatePusher()
    Sub UpdateCoordinator()
    Sub UpdateRevisionStatus()

    ''' <summary>
    ''' The auditor, sponsor, pusher and coordinator combo boxes each receive an IList of items per
    ''' call.
    ''' </summary>
    Sub ClearListViewComboBoxAuditor()
    Sub AddToListViewComboBoxAuditor(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of FourStateListViewItem))

    Sub ClearListViewComboBoxCategory()
    ''' <summary>
    ''' Categories are added one item per call, while sub-categories arrive as a whole list.
    ''' </summary>
    Sub AddToListViewComboBoxCategory(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)

    Sub ClearListViewComboBoxSubCategory()
    Sub AddToListViewComboBoxSubCategory(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of CustomControls.FourStateListViewItem))

    Sub ClearListViewComboBoxSponsor()
    Sub AddToListViewComboBoxSponsor(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of CustomControls.FourStateListViewItem))

    Sub ClearListViewComboBoxPusher()
    Sub AddToListViewComboBoxPusher(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of CustomControls.FourStateListViewItem))

    Sub ClearListViewComboBoxCoordinator()
    Sub AddToListViewComboBoxCoordinator(ByVal fourStateListViewItems As System.Collections.Generic.IList(Of CustomControls.FourStateListViewItem))

    Sub ClearListViewComboBoxRevisionStatus()
    ''' <summary>
    ''' Revision status entries are likewise added one item per call.
    ''' </summary>
    Sub AddToListViewComboBoxRevisionStatus(ByVal fourStateListViewItem As CustomControls.FourStateListViewItem)

End Interface
