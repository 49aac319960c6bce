using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace CustomControls
{
	/// <summary>
	/// Represents the extended collection of three state items in a ExtendedListView control.
	/// DO NOT USE THIS CLASS IN VIRTUAL MODE
	/// </summary>
	public class ExtendedListViewItemCollection : ListView.ListViewItemCollection
	{
		/// <summary>
		/// Raised only by the Add overloads declared here; items added through base members not
		/// redeclared here raise nothing.
		/// </summary>
		public delegate void ItemAddedHandler(object sender, ItemAddedEventArgs args);
		public event ItemAddedHandler ItemAdded;


		/// <summary>
		/// Raised only by Remove(FourStateListViewItem) and RemoveAt; clearing the collection
		/// raises nothing.
		/// </summary>
		public delegate void ItemRemovedHandler(object sender, ItemRemovedEventArgs args);
		public event ItemRemovedHandler ItemRemoved;
		
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the ExtendedListViewItemCollection class.
		/// </summary>
		/// <param name="owner">The ExtendedListView control that owns this collection.</param>
		///
		public ExtendedListViewItemCollection(ListView owner)
			: base(owner)
		{
		}

		#endregion

		#region Public methods

		#region Add

		/// <summary>
		/// Adds a three state item to the end of the three state list view collection.
		/// </summary>
		/// <param name="value">A FourStateListViewItem that represents the item to add to the three state list view collection.</param>
		/// <returns>The position of the three state item within the three state list view collection.</returns>
		///
		public FourStateListViewItem Add(FourStateListViewItem value)
		{
			base.Add(value);
			OnItemAdded(new ItemAddedEventArgs(value));

			return value;
		}

		/// <summary>
		/// Adds a three state item to the end of the collection.
		/// </summary>
		/// <param name="key">The name of the three state item.</param>
		/// <param name="text">The text displayed for the three state item.</param>
		/// <param name="imageIndex">The index to the image displayed for the three state item.</param>
		/// <returns>A FourStateListViewItem representing the new three state item.</returns>
		///
		public FourStateListViewItem Add(string key, string text, int imageIndex)
		{
			// The image index sets the starting check state: 0 UnCheck, 1 Check, 2 Undetermined,
			// -1 None.
			FourStateListViewItem newItem = new FourStateListViewItem(text, imageIndex);
			newItem.Name = key;
			base.Add(newItem);
			OnItemAdded(new ItemAddedEventArgs(newItem));

			return newItem;
		}

		/// <summary>
		/// Adds a three state item to the end of the collection.
		/// </summary>
		/// <param name="key">The key of the new three state item.</param>
		/// <param name="text">The text displayed for new three state item.</param>
		/// <param name="imageKey">The key for the image displayed for the new three state item.</param>
		/// <returns>A ListViewItem representing the item that was added.</returns>
		///
		public FourStateListViewItem Add(string key, string text, string imageKey)
		{
			// The item starts in the None state; an image key does not change the check state.
			FourStateListViewItem newItem = new FourStateListViewItem(text);
			newItem.Name = key;
			newItem.ImageKey = imageKey;
			base.Add(newItem);
			OnItemAdded(new ItemAddedEventArgs(newItem));

			return newItem;
		}

		/// <summary>
		/// Adds a three state item to the list view collection.
		/// </summary>
		/// <param name="text">The text to display for the new three state item.</param>
		/// <returns>The new three state item that was added to the three state item collection.</returns>
		///
		public FourStateListViewItem Add(string text)
		{
			FourStateListViewItem newItem = new FourStateListViewItem(text);
			base.Add(newItem);
			OnItemAdded(new ItemAddedEventArgs(newItem));

			return newItem;
		}

		/// <summary>
		/// Adds a three state item to the end of the three state list view collection.
		/// </summary>
		/// <param name="text">The text to display for the new three state item.</param>
		/// <param name="imageIndex">The index to the image displayed for the new three state item.</param>
		/// <returns>The item that has been added to the three state list view collection.</returns>
		///
		public FourStateListViewItem Add(string text, int imageIndex)
		{
			FourStateListViewItem newItem = new FourStateListViewItem(text, imageIndex);
			base.Add(newItem);
			OnItemAdded(new ItemAddedEventArgs(newItem));

			return newItem;
		}

		/// <summary>
		/// Adds a three state item to the end of the three state list view collection.
		/// </summary>
		/// <param name="text">The text to display for the new three state item.</param>
		/// <param name="imageKey">The index to the image displayed for the new three state item.</param>
		/// <returns>The item that has been added to the three state list view collection.</returns>
		///
		public FourStateListViewItem Add(string text, string imageKey)
		{
			FourStateListViewItem newItem = new FourStateListViewItem(text);
			newItem.ImageKey = imageKey;
			base.Add(newItem);
			OnItemAdded(new ItemAddedEventArgs(newItem));

			return newItem;
		}
	
		/// <summary>
		/// Removes the specified item from the three state list view item collection.
		/// </summary>
		/// <param name="item">The three state item to remove from the collection.</param>
		/// 
		public void Remove(FourStateListViewItem item)
		{
			// The index is taken before removal, because afterwards IndexOf would no longer find
			// the item.
			int index = IndexOf(item);

			base.Remove(item);

			// An item that was not in the collection is not reported as removed.
			if (index >= 0)
			{
				OnItemRemoved(new ItemRemovedEventArgs(item, index));
			}
		}

		/// <summary>
		/// Removes the three state item at the specified index within the three state list view item collection.
		/// </summary>
		/// <param name="index">The index of the three state item to remove from the collection.</param>
		/// 
		public override void RemoveAt(int index)
		{
			// This cast throws InvalidCastException if the slot holds a plain ListViewItem rather
			// than a FourStateListViewItem.
			FourStateListViewItem item = (FourStateListViewItem)this[index];

			base.RemoveAt(index);

			// Handlers run after the item is gone, so the index refers to its former position.
			OnItemRemoved(new ItemRemovedEventArgs(item, index));
		}

		#endregion

		#endregion

		#region Events methods

		/// <summary>
		/// Raises the ItemAdded event.
		/// </summary>
		/// <param name="e">A ItemAddedEventArgs that contains the event data.</param>
		protected virtual void OnItemAdded(ItemAddedEventArgs e)
		{
			if (ItemAdded != null)
			{
				ItemAdded(this, e);
			}
		}

		/// <summary>
		/// Raises the ItemRemoved event.
		/// </summary>
		/// <param name="e">A ItemRemovedEventArgs that contains the event data.</param>
		protected virtual void OnItemRemoved(ItemRemovedEventArgs e)
		{
			if (ItemRemoved != null)
			{
				ItemRemoved(this, e);
			}
		}
		#endregion
	}

	#region ItemAddedEventArgs

	/// <summary>
	/// Represents the three state list view event of ItemAdded
	/// </summary>
	/// 
	public class ItemAddedEventArgs : EventArgs
	{
		FourStateListViewItem m_Item;

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the ItemAddedEventArgs class.
		/// </summary>
		/// <param name="item">The three state item added.</param>
		/// 
		public ItemAddedEventArgs(FourStateListViewItem item)
		{
			Item = item;
		}

		#endregion

		#region Properties

		public FourStateListViewItem Item
		{
			get { return m_Item; }
			private set { m_Item = value; }
		}

		#endregion
	}

	#endregion

	#region ItemRemovedEventArgs

	/// <summary>
	/// Represents the three state list view event of ItemRemoved
	/// </summary>
	/// 
	public class ItemRemovedEventArgs : EventArgs
	{
		FourStateListViewItem m_Item;
		int m_Index;

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the ItemRemovedEventArgs class.
		/// </summary>
		/// <param name="item">The three stat item removed.</param>
		/// 
		public ItemRemovedEventArgs(FourStateListViewItem item, int index)
		{
			Item = item;
			Index = index;
		}

		#endregion

		#region Properties

		public FourStateListViewItem Item
		{
			get { return m_Item; }
			private set { m_Item = value; }
		}

		public int Index
		{
			get { return m_Index; }
			private set { m_Index = value; }
		}
		#endregion
	}

	#endregion
}
