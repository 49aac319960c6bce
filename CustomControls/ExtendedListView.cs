using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Drawing.Design;
using System.Collections.Generic;

namespace CustomControls
{
	/// <summary>
	/// Implements a three state list view.
	/// </summary>
	[ToolboxBitmap(typeof(ListView))]
	public class ExtendedListView : ListView
	{
		/// <summary>
		/// In virtual mode the control does not sort itself; the handler must reorder the data
		/// using the order and column it is given.
		/// </summary>
		public delegate void SortVirtualExtendedListviewHandler(object sender, SortVirtualExtendedListviewEventArgs args);

		/// <summary>
		/// Raised when a sort is requested while the extended listview is in virtual mode.
		/// </summary>
		public event SortVirtualExtendedListviewHandler SortVirtualExtendedListview;

		#region Enum SelectedSmallImageList
		public enum SelectedSmallImageList 
		{
			None,
			SmallImageList
		}
		#endregion

		
		// Private constants
		private const int WM_VSCROLL = 0x0115;
		private const int HDI_FORMAT = 0x0004; //Turn on HDF... flags
		private const int HDF_SORTUP = 0x0400; //The list items are in increasing order
		private const int HDF_SORTDOWN = 0x0200; //The list items are in decreasing order
		/// <summary>
		/// Sent to the list view to get the handle of its header control, which receives the HDM_
		/// messages below.
		/// </summary>
		private const int LVM_GETHEADER = 0x000000000000101F; //Get Column Header
		private const int HDM_GETITEM = 0x120B; //Message to Get an Item
		private const int HDM_SETITEM = 0x120C; //Message to Set an Item

		/// <summary>
		/// Column whose sub-item text is compared; 0 is the item's own text.
		/// </summary>
		private int m_ColumnIndexToSortOn;

		#region VS component declaration

		private System.Windows.Forms.ImageList imageList;

		private System.ComponentModel.IContainer components;

		#endregion

		#region Protected members
		
		private ExtendedListViewItemCollection m_Items;
		private ExtendedListViewItemComparator m_FourStateListViewItemComparator;
		/// <summary>
		/// Ensures ListViewItemSorter is assigned only once, on the first sort outside virtual
		/// mode.
		/// </summary>
		private bool m_IsComparatorAssigned;
		private Color m_AlternatingBackColor;
		private SelectedSmallImageList m_SelectedSmallImageList;
		private VirtualModeCache m_VirtualModeCache;

		#endregion
		#region[sendMessage implementation for column headers]

		/// <summary>
		///    Declaration of SendMessage to get the column header.
		/// </summary>
		/// <param name="hWnd"></param>
		/// <param name="Msg"></param>
		/// <param name="wParam"></param>
		/// <param name="lparam"></param>
		/// <returns>IntPtr</returns>
		[DllImport("user32.dll", EntryPoint = "SendMessage")]
		private static extern IntPtr SendMessage(IntPtr hWnd, uint Msg, IntPtr wParam, IntPtr lparam);

		/// <summary>
		/// HDITEM 
		/// </summary>
		private struct HDITEM
		{
			// Masque pour indiquer les champs valides.
			public int mask;

			// Width of the item in pixels if width is set.
			public int cxy;

			// Column "Header" Name.
			[MarshalAs(UnmanagedType.LPTStr)]
			public string pszText;

			// Image For Header (If Set).
			public IntPtr hbm;

			// Max Length Of Column "Header" Name.
			public int cchTextMax;

			// Item Format (HDF_LEFT=0x0,HDF_RIGHT=0x1,HDF_CENTER=0x2, and the HDF_SORT... flags).
			public int fmt;

			// Application-defined item data.
			public int lParam;

			// Image To Use.
			public int iImage;

			// Order In Which To Display Column In.
			public int iOrder;
		};

		/// <summary>
		///   Declaration of SendMessageHDITEM to get and set the column header format.
		/// </summary>
		/// <param name="hWnd"></param>
		/// <param name="Msg"></param>
		/// <param name="wParam"></param>
		/// <param name="headerItem"></param>
		/// <returns>IntPtr</returns>
		[DllImport("user32.dll", EntryPoint = "SendMessage")]
		private static extern IntPtr SendMessageHDITEM(IntPtr hWnd, int Msg, IntPtr wParam, ref HDITEM headerItem);
		#endregion[sendMessage implementation for column headers]
		#region[InitializeComponent]
		/// <summary>
		/// Initialisation of the image list component used to display the different states for each line of the extended listview.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ExtendedListView));
			this.imageList = new System.Windows.Forms.ImageList(this.components);

			this.SuspendLayout();

			// 
			// imageList
			// 
			this.imageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList.ImageStream")));
			this.imageList.TransparentColor = Color.Transparent;
			this.imageList.Images.SetKeyName(0, "unchecked.ico");
			this.imageList.Images.SetKeyName(1, "checked.ico");
			this.imageList.Images.SetKeyName(2, "undetermined.ico");
			this.imageList.Images.SetKeyName(3, "none.ico");

			this.ResumeLayout(false);
		}
		#endregion[InitializeComponent]

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the ExtendedListView class.
		/// </summary>
		public ExtendedListView()
		{
			InitializeComponent();

			this.SetStyle(ControlStyles.DoubleBuffer, true);
			this.SetStyle(ControlStyles.SupportsTransparentBackColor, true);

			ColumnIndexToSortOn = 0;

			m_Items = new ExtendedListViewItemCollection(this);

			// new comparator instance
			m_FourStateListViewItemComparator = new ExtendedListViewItemComparator();

			// The cache handler keeps VirtualListSize equal to the cache count whenever items are
			// added to the cache.
			this.VirtualModeCache = new VirtualModeCache();
			this.VirtualModeCache.ItemAdded += new VirtualModeCache.VirtualModeCacheItemAddedHandler(OnVirtualModeCache_ItemAdded);

			View = System.Windows.Forms.View.Details;

			SelectSmallImageList = SelectedSmallImageList.SmallImageList;

			// With both colours equal, no alternation is visible until AlternatingBackColor is
			// set.
			AlternatingBackColor = BackColor;

			RetrieveVirtualItem += new RetrieveVirtualItemEventHandler(OnExtendedListView_RetrieveVirtualItem);
			SearchForVirtualItem += new SearchForVirtualItemEventHandler(OnExtendedListView_SearchForVirtualItem);
			ColumnClick  += new ColumnClickEventHandler(OnExtendedListView_ColumnClick);

			// Row colours are recomputed on every add or remove, because one change shifts the
			// parity of every later row.
			m_Items.ItemAdded += new ExtendedListViewItemCollection.ItemAddedHandler(OnItemAdded);
			m_Items.ItemRemoved += new ExtendedListViewItemCollection.ItemRemovedHandler(OnItemRemoved);
		}

		#endregion
		#region[Items]
		/// <summary>
		/// Gets the items in the ListView.
		/// </summary>
		[Description("The items in the ListView.")]
		[Browsable(true)]
		[Category("Behavior")]
		[Editor(typeof(ExtendedListViewItemCollectionEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		new public ExtendedListViewItemCollection Items
		{
			get { return m_Items; }
		}

		#endregion
		#region [CheckedIndices]
		/// <summary>
		/// Gets an IList collection that contains the indexes of all checked list view items.
		/// </summary>
		[Browsable(false)]
		public IList<int> CheckedIndices
		{
			get { return GetCheckedIndices(); }
		}
		#endregion
		#region[checkedItems]
		/// <summary>
		/// Gets an IList collection that contains the checked list view items.
		/// </summary>
		[Browsable(false)]
		public IList<FourStateListViewItem> CheckedItems
		{
			get { return GetCheckedItems(); }
		}
		#endregion
		#region[alternatingBackColor->alternating line color]
		/// <summary>
		/// Gets or sets the alternating backcolor.
		/// </summary>
		[Browsable(true)]
		[Category("Appearance")]
		[Description("Alternating line color")]
		[DefaultValue(typeof(Color), "Window")]
		public Color AlternatingBackColor
		{
			get {  return m_AlternatingBackColor; }
			set 
			{ 
				m_AlternatingBackColor = value;

				// Repaints every row at once: even indexes take BackColor and odd indexes take
				// this colour.
				SetLinesBackColor(); 
			}
		}
		#endregion
		#region[getIndexForColumnName]
		/// <summary>
		/// Gets the index of the specified column, -1 otherwise.
		/// </summary>
		/// <param name="name">Column to get the index for.</param>
		/// <returns>Index of the column or -1 in case of not found column.</returns>
		public int GetIndexForColumnName(string name)
		{
			int index = -1;

			for (int columnIndex = 0; columnIndex < Columns.Count; columnIndex++)
			{
				// Matching ignores case; the loop then jumps to the end so the first matching
				// column wins.
				if (Columns[columnIndex].Text.ToLower() == name.ToLower())
				{
					index = columnIndex;
					columnIndex = Columns.Count;
				}
			}

			return index;
		}
		#endregion
		#region[SelectSmallImageList]
		/// <summary>
		///  Selects the small image list: .None or .SmallImageList
		/// </summary>
		[DefaultValue(typeof(SelectedSmallImageList), "SmallImageList")]
		[Category("Misc")]
		[Description("The ImageList control used by the ListView for images in all view except for the large icon view.")]
		[Browsable(true)]
		public SelectedSmallImageList SelectSmallImageList
		{
			get { return m_SelectedSmallImageList; }
			set 
			{ 
				m_SelectedSmallImageList = value;
				SetSmallImageList();
			}
		}
		#endregion
		#region[shared smallImageLIst]
		[Browsable(false)]
		new public ImageList SmallImageList
		{
			get { return base.SmallImageList; }
			set { base.SmallImageList = value; }
		}
		#endregion


		#region [Misc -> sort, sort icons]
		/// <summary>
		/// Sorts the items of the three state list view.
		/// </summary>
		public void Sort()
		{

			if (!DesignMode)
			{
				// Switching to a new column always restarts in ascending order.
				if (ColumnIndexToSortOn != m_FourStateListViewItemComparator.ColumnIndex)
				{
					m_FourStateListViewItemComparator.Order = SortOrder.Ascending;
				}

				m_FourStateListViewItemComparator.ColumnIndex = ColumnIndexToSortOn;

				// Manage the icon sort if header columns displayed.
				for (int columIndex=0 ; columIndex<Columns.Count ; columIndex++)
				{
					if (columIndex == ColumnIndexToSortOn)
					{
						switch (m_FourStateListViewItemComparator.Order)
						{
							case SortOrder.Ascending:
								SetSortIcon(columIndex, SortOrder.Ascending);
								break;

							case SortOrder.Descending:
								SetSortIcon(columIndex, SortOrder.Descending);
								break;
						}
					}
					else
					{
						SetSortIcon(columIndex, SortOrder.None);
					}
				}


				// If not in virtual mode sort with dotNet and the ExtendedListViewItemComparator.
				if (!VirtualMode)
				{
					if (!m_IsComparatorAssigned)
					{
						ListViewItemSorter = m_FourStateListViewItemComparator;

						m_IsComparatorAssigned = true;
					}

					base.Sort();
				}
				// Otherwise, raise the SortVirtualExtendedListview event because the owner of this control has to sort with a lock.
				else
				{
					OnSortVirtualExtendedListview(new SortVirtualExtendedListviewEventArgs(m_FourStateListViewItemComparator.Order, ColumnIndexToSortOn));
				}
			}
		}
		#region [columnIndexToSortOn]
		/// <summary>
		/// Gets or sets the index of the column to sort on (line)
		/// </summary>
		[Category("Misc")]
		[DefaultValue(typeof(int), "0")]
		[Browsable(true)]
		[Description("Index of the column to sort on.")]
		public int ColumnIndexToSortOn
		{
			get { return m_ColumnIndexToSortOn; }
			set
			{
				m_ColumnIndexToSortOn = value;
			}
		}
		#endregion
		#endregion

		#region [virtualModeCache]
		/// <summary>
		/// Gets or sets the VirtualModeCache.
		/// </summary>
		[Browsable(false)]
		public VirtualModeCache VirtualModeCache
		{
			get { return m_VirtualModeCache; }
			set	{ m_VirtualModeCache = value; }
		}
		#endregion

		#region Private methods

		#region [-> SetSortIcon]
		/// <summary>
		/// Sets the sort icon to a header column.
		/// </summary>
		/// <param name="ColumnIndex">The index of the column to apply the image to.</param>
		/// <param name="Order">The sort order.</param>
		private void SetSortIcon(int ColumnIndex, System.Windows.Forms.SortOrder Order)
		{
			// get the header's HWND
			IntPtr headerHandle = SendMessage(this.Handle, Convert.ToUInt32(LVM_GETHEADER), IntPtr.Zero, IntPtr.Zero);

			// get the current Column info for the header in question
			IntPtr wParam = new IntPtr(ColumnIndex);
			HDITEM headerItem = new HDITEM();
			headerItem.mask = HDI_FORMAT;
			// Reads the current format first so that only the sort bits change and alignment and
			// other flags keep their values.
			SendMessageHDITEM(headerHandle, HDM_GETITEM, wParam, ref headerItem);

			switch (Order)
			{
				case SortOrder.Ascending:
					headerItem.fmt &= ~HDF_SORTDOWN;
					headerItem.fmt |= HDF_SORTUP;
					break;
				case SortOrder.Descending:
					headerItem.fmt &= ~HDF_SORTUP;
					headerItem.fmt |= HDF_SORTDOWN;
					break;
				case SortOrder.None:
					headerItem.fmt &= ~(HDF_SORTDOWN | HDF_SORTUP);
					break;
			}

			// set the new Column info for the header in question
			SendMessageHDITEM(headerHandle, HDM_SETITEM, wParam, ref headerItem);
		}
		#endregion
		#region [-> SetSmallImageList]
		/// <summary>
		/// Sets the small image list of the three state list view.
		/// </summary>
		private void SetSmallImageList()
		{
			if (SelectSmallImageList == SelectedSmallImageList.SmallImageList)
			{
				SmallImageList = imageList;
			}
			else
			{
				SmallImageList = null;
				// Change the alignment back and forth to refresh the layout
				this.Alignment = ListViewAlignment.SnapToGrid;
				this.Alignment = ListViewAlignment.Left;
			}
		}
		#endregion
		#region[ -> GetCheckedIndices]
		/// <summary>
		/// Returns an IList collection that contains the indexes of all checked list view items.
		/// </summary>
		private IList<int> GetCheckedIndices()
		{
			IList<int> list = new List<int>(); 

			for (int index = 0; index < Items.Count; index++)
			{
				FourStateListViewItem fourStateListViewItem = (FourStateListViewItem)Items[index];

				if (fourStateListViewItem.Checked == FourStateListViewItem.CheckStates.Check)
				{
					list.Add(index);
				}
			}

			return list;
		}

		#endregion
		#region [-> GetCheckedItems]
		/// <summary>
		/// Returns an IList collection that contains the checked list view items.
		/// </summary>
		private IList<FourStateListViewItem> GetCheckedItems()
		{
			IList<FourStateListViewItem> list = new List<FourStateListViewItem>();

			foreach (FourStateListViewItem fourStateListViewItem in Items)
			{
				if (fourStateListViewItem.Checked == FourStateListViewItem.CheckStates.Check)
				{
						list.Add(fourStateListViewItem);
				}
			}

			return list;
		}

		#endregion
		#region[ -> Event methods]
		#region [event -> OnExtendedListView_ColumnClick()]
		private void OnExtendedListView_ColumnClick(Object sender, ColumnClickEventArgs e)
		{
			// Set the column index on which we sort at the one clicked by the user
			ColumnIndexToSortOn = e.Column;

			// If the column index is the same than the previous one, we change the order
			if (ColumnIndexToSortOn == m_FourStateListViewItemComparator.ColumnIndex)
			{
				if (m_FourStateListViewItemComparator.Order == SortOrder.Ascending)
				{
					m_FourStateListViewItemComparator.Order = SortOrder.Descending;
				}
				else
				{
					m_FourStateListViewItemComparator.Order = SortOrder.Ascending;
				}
			}

			// Sort the list
			Sort();
		}
		#endregion
		#region [event -> WndProc]
		///<summary>
		/// Capture and manage the scroll message
		/// </summary>
		protected override void WndProc(ref Message m)
		{
			// The base handles the message first; the scroll check runs only afterwards.
			base.WndProc(ref m);

			if (m.Msg.Equals(WM_VSCROLL))
			{
				OnMouseScroll(new ScrollEventArgs((ScrollEventType)m.WParam.ToInt32(), 0));
			}
		}
		#endregion
		#region [event -> OnSortVirtualExtendedListview]
		/// <summary>
		/// Raises the SortVirtualExtendedListview event.
		/// </summary>
		/// <param name="e">A SortVirtualExtendedListviewEventArgs that contains the event data.</param>
		protected virtual void OnSortVirtualExtendedListview(SortVirtualExtendedListviewEventArgs e)
		{
			if (SortVirtualExtendedListview != null)
			{
				SortVirtualExtendedListview(this, e);
			}
		}
		#endregion	
		#region [event -> OnExtendedListView_RetrieveVirtualItem]
		private void OnExtendedListView_RetrieveVirtualItem(object sender,RetrieveVirtualItemEventArgs e)
		{
			// Any index outside the cache gets a blank item with one sub-item per column, because
			// a virtual list view needs an item for every index.
			if (this.VirtualModeCache != null && this.VirtualModeCache.Count > 0 && this.VirtualModeCache.Count > e.ItemIndex && e.ItemIndex > -1)
			{
				e.Item = this.VirtualModeCache[e.ItemIndex];
			}
			else
			{
				e.Item = FourStateListViewItem.InitializeSubItems(Columns.Count);
			}
		}
		#endregion
		#region [event -> OnExtendedListView_SearchForVirtualItem]
		private void OnExtendedListView_SearchForVirtualItem(object sender,SearchForVirtualItemEventArgs e)
		{
			bool found = false;
			int index = -1;
			// Linear scan with a case-insensitive prefix match that returns the first hit; the
			// search starting index is ignored.
			IEnumerator<FourStateListViewItem> list = this.VirtualModeCache.GetEnumerator();

			while (list.MoveNext() && !found)
			{
				if (e.IncludeSubItemsInSearch)
				{
					IEnumerator columns = list.Current.SubItems.GetEnumerator();

					while (columns.MoveNext() && !found)
					{
						if (((ListViewItem.ListViewSubItem)columns.Current).Text.ToLower().StartsWith(e.Text.ToLower()))
						{
							found = true;
						}
					}
				}
				else if (list.Current.Text.ToLower().StartsWith(e.Text.ToLower()))
				{
					found = true;
				}

				// Increments even on the matching pass; since index starts at -1 it ends at the
				// zero-based position of the hit.
				index += 1;
			}

			e.Index = -1;

			if (found)
			{
				e.Index = index;
			}
		}
		#endregion
		#region [event -> OnVirtualModeCache_ItemAdded]
		private void OnVirtualModeCache_ItemAdded(object sender, EventArgs args)
		{
			// Also runs on an empty AddRange; the size always follows the current count.
			this.VirtualListSize = this.VirtualModeCache.Count;
		}
		#endregion
		#region [event -> OnMouseScroll]
		private void OnMouseScroll(ScrollEventArgs e)
		{
			if (e.Type == ScrollEventType.EndScroll)
			{
				// Invalidate to repaint the background of control --> SupportsTransparentBackColor
				// and not only the scrolled region
				this.Invalidate(); 
			}
		}
		#endregion
		#region [event -> OnItemAdded - OnItemRemoved]
		private void OnItemAdded(object sender, ItemAddedEventArgs e)
		{
			SetLinesBackColor();
		}

		private void OnItemRemoved(object sender, ItemRemovedEventArgs e)
		{
			SetLinesBackColor();
		}
		#endregion
		#region [ -> SetLinesBackColor]
		private void SetLinesBackColor()
		{
			IEnumerator list = Items.GetEnumerator();

			while (list.MoveNext())
			{
				if (list.Current is FourStateListViewItem)
				{
					SetLineBackColor((FourStateListViewItem)list.Current);
				}
				else if (list.Current is ListViewItem)
				{
					SetLineBackColor((ListViewItem)list.Current);
				}
			}
		}
		#endregion
		#region [->  SetLineBackColor]
		private void SetLineBackColor(FourStateListViewItem fourStatelistViewItem)
		{
			Color color;
			// Parity uses the row's current index, so the colours depend on the order of the rows.
			if (fourStatelistViewItem.Index % 2 == 0)
			{
				color = BackColor;
			}
			else
			{
				color = AlternatingBackColor;
			}

			fourStatelistViewItem.BackColor = color;
		}

		private void SetLineBackColor(ListViewItem listViewItem)
		{
			Color color;
			if (listViewItem.Index % 2 == 0)
			{
				color = BackColor;
			}
			else
			{
				color = AlternatingBackColor;
			}

			listViewItem.BackColor = color;
		}
		#endregion
		#endregion
		#endregion
	}
}
