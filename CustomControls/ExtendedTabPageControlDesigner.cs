/*
 * Makes the extended page's Items panel editable on the design surface under the panel's name, so
 * controls can be dropped into it at design time.
 */
using System.Windows.Forms.Design;
using System.ComponentModel;
using System.Windows.Forms;


namespace CustomControls
{
    public class ExtendedTabPageControlDesigner : ParentControlDesigner
    {
        public override void Initialize(IComponent component)
        {
            base.Initialize(component);
            if (component != null)
            {
                ExtendedTabPage extendedTabPage = (ExtendedTabPage)component;
                EnableDesignMode(extendedTabPage.Items, extendedTabPage.Items.Name);
            }
        }
    }
}
