/*
 * Compares two list view items by the text of one column, ignoring case, and serves as the
 * ListViewItemSorter that ExtendedListView.Sort assigns in non-virtual mode after setting
 * ColumnIndex and Order.
 */
using System.Collections;
using System.Windows.Forms;

namespace CustomControls
{
	internal class ExtendedListViewItemComparator : System.Collections.IComparer
	{
		#region Private members
		
		private SortOrder m_Order;

		private int m_ColumnIndex;

		private CaseInsensitiveComparer m_Comparer;

		#endregion

		#region Constructors

		public ExtendedListViewItemComparator()
		{
			Order = SortOrder.Ascending;
			m_Comparer = new CaseInsensitiveComparer();
		}

		#endregion

		#region Properties

		#region Order
		public SortOrder Order
		{
			get { return m_Order; }
			set	{ m_Order = value; }
		}
		#endregion

		#region ColumnIndex
		public int ColumnIndex
		{
			get { return m_ColumnIndex; }
			set { m_ColumnIndex = value; }
		}
		#endregion

		#endregion

		#region IComparer implementation

		public int Compare(object x, object y)
		{
			int result;
			string xText = string.Empty;
			ListViewItem xListViewItem = (ListViewItem)x;
			// An item with too few subitems compares as empty text; with ColumnIndex 3 and only 2
			// subitems, the item's text is "".
			if (xListViewItem.SubItems.Count > ColumnIndex)
			{
				xText = xListViewItem.SubItems[ColumnIndex].Text;   
			}

			string yText = string.Empty;
			ListViewItem yListViewItem = (ListViewItem)y;
			if (yListViewItem.SubItems.Count > ColumnIndex)
			{
				yText = yListViewItem.SubItems[ColumnIndex].Text;
			}


			result = m_Comparer.Compare(xText, yText);

			// Negating the result reverses the order; SortOrder.None is left as ascending.
			if (Order == SortOrder.Descending)
			{
				result *= -1;
			}

			return result;
		}
		#endregion
	}
}
