Imports System.Windows.Forms

''' <summary>
''' This IComparer allows to sort the data in an extended list view by several columns without extending the ListViewItem class,
''' only the relevent column's subItem text value is compared with the others values.
''' </summary>
Public Class ExtendedListviewComparator
    Implements IComparer(Of CustomControls.FourStateListViewItem)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Only Descending reverses the result, so None sorts the same as Ascending.
    ''' </summary>
    Private m_Order As SortOrder = SortOrder.None

    ''' <summary>
    ''' Defaults to 0, so the first column is compared until another index is set.
    ''' </summary>
    Private m_ColumnIndex As Int32

    Private m_Comparer As New CaseInsensitiveComparer

    Public Property Order() As SortOrder
        Set(ByVal value As SortOrder)
            m_Order = value
        End Set
        Get
            Return m_Order
        End Get
    End Property

    Public Property ColumnIndex() As Int32
        Set(ByVal value As Int32)
            m_ColumnIndex = value
        End Set
        Get
            Return m_ColumnIndex
        End Get
    End Property

    ''' <summary>
    ''' Only the text of subitem ColumnIndex is compared, ignoring case. "Apple" and "apple" give 0;
    ''' "apple" against "Banana" is negative in ascending order and positive when Descending.
    ''' </summary>
    Public Function Compare(ByVal x As CustomControls.FourStateListViewItem, ByVal y As CustomControls.FourStateListViewItem) As Integer Implements System.Collections.Generic.IComparer(Of CustomControls.FourStateListViewItem).Compare

        ' return value
        Dim value As Int32

        ' local variables
        Dim xText As String = String.Empty
        Dim yText As String = String.Empty

        ' A missing item, or one with too few subitems, sorts as empty text, so in ascending order
        ' it comes before any non-empty text.
        If Not x Is Nothing AndAlso x.SubItems.Count > Me.ColumnIndex Then

            xText = x.SubItems(Me.ColumnIndex).Text
        End If

        If Not y Is Nothing AndAlso y.SubItems.Count > Me.ColumnIndex Then

            ' gets the second item's text
            yText = y.SubItems(Me.ColumnIndex).Text
        End If

        ' compares the two texts, given the current sort object
        value = m_Comparer.Compare(xText, yText)

        ' shifts the result depending on sort order
        If Me.Order = SortOrder.Descending Then

            ' reverts the comparison result
            value *= -1
        End If

        Return value
    End Function

End Class
