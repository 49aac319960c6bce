/*
 * Converts a FourStateListViewItem into an InstanceDescriptor, so the designer can write code that
 * rebuilds the item through one of its public constructors. The subitem texts and image index are
 * always passed, and the colors and font are added only when one of them differs from the
 * defaults. The collection editor below makes the designer's item editor create
 * FourStateListViewItem instances, which this converter then serializes.
 */
using System;
using System.ComponentModel;
		using System.ComponentModel.Design.Serialization;
using System.Windows.Forms;
using System.Drawing;
		using System.Reflection;
		using System.Globalization;
		using System.ComponentModel.Design;
namespace CustomControls
{
	/// <summary>
	/// Converter used to serialize the items with their state at design time.
	/// </summary>
	internal class FourStateListviewItemConverter : TypeConverter
	{
  public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
  {
   if (destinationType == typeof(System.ComponentModel.Design.Serialization.InstanceDescriptor))
   {
    return true;
   }

   return base.CanConvertTo (context, destinationType);
  }

  public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
  {
   if ((destinationType == typeof(System.ComponentModel.Design.Serialization.InstanceDescriptor))
				&& (value is FourStateListViewItem))
   {
    FourStateListViewItem item = (FourStateListViewItem) value;
    Type[] types = null;
    object[] constructorArguments = null;
    string[] items = null;
    int index;

    // The first subitem holds the item's own text, so the string[] covers the item and every
    // column.
    if (item.SubItems.Count > 0)
    {
					items = new string[item.SubItems.Count];
					for (index = 0; index < item.SubItems.Count; index++)
     {
						items[index] = item.SubItems[index].Text;
     }

					// The (string[], int) constructor is used only when back color, fore color and
					// font all match the defaults. Passing ImageIndex lets the constructor restore
					// the check state, so image index 1 comes back as Check.
					if (this.IsDefaultBackColor(item.BackColor) && this.IsDefaultForeColor(item.ForeColor) && this.IsDefaultFont(item.Font))
     {
      types = new Type[] { typeof(string[]), typeof(int) };
						constructorArguments = new object[] { items, item.ImageIndex };
     }
     else
     {
						types = new Type[] { typeof(string[]), typeof(int), typeof(Color), typeof(Color), typeof(Font) };
						constructorArguments = new object[] { items, item.ImageIndex, item.ForeColor, item.BackColor, item.Font };
     }

    }
    else
    {
     // An empty type array selects the parameterless constructor; constructorArguments stays
     // null for no arguments.
     types = new Type[0];
    }

    // If no constructor matches the chosen signature, the base conversion is used.
    ConstructorInfo constructor = typeof(FourStateListViewItem).GetConstructor(types);

    if (constructor != null)
    {
     return new InstanceDescriptor(constructor, constructorArguments, false);
    }
   }
   return base.ConvertTo(context, culture, value, destinationType);
  }

  private bool IsDefaultFont(Font font)
  {
			bool result;
			// A font counts as default only by name, size 8.25 and regular style; any difference
			// selects the five-argument constructor.
			result = font.Name == "Microsoft Sans Serif";
			result &= (font.Size == 8.25F);
			result &= (font.Style == FontStyle.Regular);

			return result;
  }

  private bool IsDefaultBackColor(Color backColor)
  {
   // Back and fore colors are compared with the system window colors.
   return backColor.Equals(SystemColors.Window);
  }

  private bool IsDefaultForeColor(Color foreColor)
  {
   return foreColor.Equals(SystemColors.WindowText);
  }
	}


	#region ExtendedListViewItemCollectionEditor
	internal class ExtendedListViewItemCollectionEditor : System.ComponentModel.Design.CollectionEditor
	{
		public ExtendedListViewItemCollectionEditor(Type type) : base(type)
		{
		}

		/// <summary>
		/// Items made in the designer's collection editor are always FourStateListViewItem.
		/// </summary>
		protected override Type CreateCollectionItemType()
		{  
			return typeof(FourStateListViewItem);  
		} 

		protected override Type[] CreateNewItemTypes()
		{
			return new Type[] { typeof(FourStateListViewItem) };
		} 
	}
	#endregion
}
