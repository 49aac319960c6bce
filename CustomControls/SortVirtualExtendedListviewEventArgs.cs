/*
 * Carries the sort order and column index from ExtendedListView.Sort to
 * SortVirtualExtendedListview handlers in virtual mode, where the owner sorts its own data.
 */
using System;
using System.Windows.Forms;

namespace CustomControls
{

	public class SortVirtualExtendedListviewEventArgs : EventArgs
	{
		private SortOrder m_SortOrder;
		private int m_ColumnIndex;

		public SortVirtualExtendedListviewEventArgs(SortOrder order, int columnIndex)
		{
			m_SortOrder = order;
			m_ColumnIndex = columnIndex;
		}

		public SortOrder Order
		{
			get {  return m_SortOrder; }
			private set { m_SortOrder = value; }
		}

		public int ColumnIndex
		{
			get { return m_ColumnIndex; }
			private set { m_ColumnIndex = value; }
		}

	}
}
