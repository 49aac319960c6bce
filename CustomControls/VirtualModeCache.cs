/*
 * Holds the items that back virtual mode; Add and AddRange each raise ItemAdded once per call, and
 * ExtendedListView sets VirtualListSize to Count when it does.
 */
using System;
using System.Collections.Generic;


namespace CustomControls
{
	public class VirtualModeCache : List<FourStateListViewItem>
	{
		public delegate void VirtualModeCacheItemAddedHandler(object sender, EventArgs args);
		public event VirtualModeCacheItemAddedHandler ItemAdded;

		#region Public method

		/// <summary>
		/// Because these methods hide List methods, calls through a
		/// List&lt;FourStateListViewItem&gt; reference raise no event.
		/// </summary>
		public new void Add(FourStateListViewItem item)
		{
			base.Add(item);
			OnItemAdded(new EventArgs());
		}

		public new void AddRange(IEnumerable<FourStateListViewItem> collection)
		{
			base.AddRange(collection);
			OnItemAdded(new EventArgs());	
		}

		#endregion

		#region Events methods

		/// <summary>
		/// Raises the ItemAdded event.
		/// </summary>
		/// <param name="e">An EventArgs that contains the event data.</param>
		protected virtual void OnItemAdded(EventArgs e)
		{
			if (ItemAdded != null)
			{
				ItemAdded(this, e);
			}
		}

		#endregion
	}
}
