/*
 * Supplies the design-time behavior of ListViewComboBox and drops inherited properties from the
 * designer's property list.
 */
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;


namespace CustomControls
{
    internal class ListViewComboBoxDesigner : ControlDesigner
    {
        /// <summary>
        /// Base filtering runs first so its entries exist to remove; removing them keeps these
        /// properties out of the Properties window and designer serialization.
        /// </summary>
        protected override void PreFilterProperties(IDictionary properties)
        {
            base.PreFilterProperties(properties);
            properties.Remove("ContextMenuStrip");
            properties.Remove("AllowDrop");
            properties.Remove("BackgroundImageLayout");
            properties.Remove("BackgroundImage");
            properties.Remove("MinimumSize");
            properties.Remove("MaximumSize");
            properties.Remove("Text");
        }
    }
}
