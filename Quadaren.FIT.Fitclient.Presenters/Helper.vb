' Creates a four-state list item pre-filled with one empty sub-item for each column of the given
' list view.
Imports Quadaren.FIT.Fitclient.CustomControls

Public Class Helper

    Public Shared Function CreateFourStateListViewItem(ByVal listview As ExtendedListView) As FourStateListViewItem

        Dim item As New FourStateListViewItem()
        ' Filling every column up front lets later code set sub-item text by column index.
        For index = 0 To (listview.Columns.Count - 1)
            item.SubItems.Add(String.Empty)
        Next

        Return item

    End Function

End Class
