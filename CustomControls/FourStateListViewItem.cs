using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel.Design.Serialization;


namespace CustomControls
{
	/// <summary>
	/// Represents the list view item that has the states: None, Check, UnCheck, Undetermined
	/// </summary>
	[TypeConverter(typeof(FourStateListviewItemConverter))]
	[DesignTimeVisible(false)]
	public class FourStateListViewItem : ListViewItem
	{
		/// <summary>
		/// Kept in step with ImageIndex: each state maps to one image index, so setting either one
		/// updates the other.
		/// </summary>
		private CheckStates m_CheckState;

		#region Enum CheckState

		/// <summary>
		/// Enumeration of the differents states.
		/// </summary>
		public enum CheckStates
		{
			/// <summary>
			/// The numeric values match the image index shown for the state; None (-1) shows no
			/// state image.
			/// </summary>
			None = -1,
			UnCheck = 0,
			Check = 1,
			Undetermined = 2
		}

		#endregion

		#region Constructors

		#region Empty constructor

		/// <summary>
		/// Initializes a new instance of the FourStateListviewItem class.
		/// </summary>
		public FourStateListViewItem()
		{
			// Passing -1 leaves a new item in the None state, though the Checked property's
			// designer default says UnCheck.
			ProcessParameters(string.Empty, -1);
		}

		#endregion

		#region Text constructor

		/// <summary>
		/// Initializes a new instance of the FourStateListviewItem class.
		/// </summary>
		/// <param name="text">The Text associated to the item.</param>
		public FourStateListViewItem(string text)
			: base(text)
		{
			ProcessParameters(text, -1);
		}

		#endregion

		#region Text and Index constructor

		/// <summary>
		/// Initializes a new instance of the FourStateListviewItem class.
		/// </summary>
		/// <param name="text">The Text associated to the item.</param>
		/// <param name="imageIndex">The 0-based index of the image associated to the item.</param>
		public FourStateListViewItem(string text, int imageIndex)
			: base(text, imageIndex)
		{
			ProcessParameters(text, imageIndex);
		}

		#endregion		

		#region SubItems constructor

		/// <summary>
		/// Initializes a new instance of the FourStateListviewItem class.
		/// </summary>
		/// <param name="subitems">An Array of strings that represent the sub-items of the item.</param>
		public FourStateListViewItem(string[] subitems)
			: base(subitems)
		{
			// Sub-item text is already set by the base constructor; only the image index decides
			// the starting state.
			ProcessParameters(subitems, -1);
		}

		#endregion

		#region SubItems and Index constructor

		/// <summary>
		/// Initializes a new instance of the FourStateListviewItem class.
		/// </summary>
		/// <param name="subitems">An Array of strings that represent the sub-items of the item.</param>
		/// <param name="imageIndex">The 0-based index of the image associated to the item.</param>
		public FourStateListViewItem(string[] subitems, int imageIndex)
			: base(subitems, imageIndex)
		{
			ProcessParameters(subitems, imageIndex);
		}
		#endregion

		#region Formatted style constructor

		/// <summary>
		/// Initializes a new instance of the FourStateListviewItem class.
		/// </summary>
		/// <param name="subitems">An Array of strings that represent the sub-items of the item.</param>
		/// <param name="imageIndex">The 0-based index of the image associated to the item.</param>
		/// <param name="foreColor">The <see cref='Color'/> that represents the foreground color of the text within the item.</param>
		/// <param name="backColor">The <see cref='Color'/> that represents the background color of the item.</param>
		/// <param name="font">The <see cref='Font'/> applied to the text within the item.</param>
		public FourStateListViewItem(string[] subitems, int imageIndex, Color foreColor, Color backColor, Font font)
			: base(subitems, imageIndex, foreColor, backColor, font)
		{
			ProcessParameters(subitems, imageIndex);
		}

		#endregion

		#endregion

		#region Properties

		#region Checked

		/// <summary>
		/// Gets or sets the check state of the item.
		/// </summary>
		[Category("Appearance")]
		[Browsable(true)]
		[DefaultValue(typeof(CheckStates), "UnCheck")]
		public CheckStates Checked
		{
			get { return m_CheckState; }
			set
			{
				// Setting ImageIndex below calls UpdateChecked, which writes the same state back,
				// so this round trip ends without recursion.
				m_CheckState = value;
				UpdateStateImageIndex();
			}
		}

		#endregion

		#region ImageIndex

		/// <summary>
		/// Overrides the ImageIndex property of the ListViewItem to measure the correct state if a image index is specified.
		/// </summary>
		[Category("Appearance")]
		[DefaultValue("-1")] 
		[Browsable(true)]
		public new int ImageIndex
		{
			get
			{
				return base.ImageIndex;
			}
			set
			{
				// The state follows the index only for -1 to 2; any other index leaves the
				// previous state as it was.
				base.ImageIndex = value;
				UpdateChecked(value);
			}
		}

		#endregion

		#endregion

		#region Static methods 

		/// <summary>
		/// Initializes the sub items of item three state with the specified number of sub items.
		/// </summary>
		/// <param name="columnCount">The number of columns to create sub items for.</param>
		/// <returns>The FourStateListViewItem with the specified number of sub items.</returns>
		public static FourStateListViewItem InitializeSubItems(int columnCount)
		{
			// The parameterless constructor already creates one sub-item, so columnCount 3 yields
			// 3 sub-items in all; 0 or 1 yields just that one.
			FourStateListViewItem fourStateListViewItem = new FourStateListViewItem();

			// Skip the first SubItem because the constructor
			// has already created it.
			for (int index=0 ; index < columnCount-1 ; index++)
			{
				fourStateListViewItem.SubItems.Add(string.Empty);
			}

			return fourStateListViewItem;
		}
	
		#endregion

		#region Internal methods

		#region ProcessParameters

		void ProcessParameters(string text, int imageIndex)
		{
			// Text is set again here because the parameterless constructor does not pass text to
			// the base.
			Text = text;
			UpdateChecked(imageIndex);
			UpdateStateImageIndex();
		}

		void ProcessParameters(string[] subitems, int imageIndex)
		{
			UpdateChecked(imageIndex);
			UpdateStateImageIndex();
		}

		#endregion

		#region UpdateChecked

		void UpdateChecked(int imageIndex)
		{
			// Indexes outside -1..2 hit no case and keep the current state.
			switch (imageIndex)
			{
				case -1:
					m_CheckState = CheckStates.None;
					break;

				case 0:
					m_CheckState = CheckStates.UnCheck;
					break;

				case 1:
					m_CheckState = CheckStates.Check;
					break;

				case 2:
					m_CheckState = CheckStates.Undetermined;
					break;
			}
		}

		#endregion

		#region UpdateStateImageIndex

		void UpdateStateImageIndex()
		{
			// The four states map one to one onto image indexes -1, 0, 1 and 2, the inverse of
			// UpdateChecked.
			switch (Checked)
			{
				case CheckStates.None:
					ImageIndex = -1;
					break;

				case CheckStates.UnCheck:
					ImageIndex = 0;
					break;

				case CheckStates.Check:
					ImageIndex = 1;
					break;

				case CheckStates.Undetermined:
					ImageIndex = 2;
					break;
			}
		}

		#endregion
		#endregion
	}
}
