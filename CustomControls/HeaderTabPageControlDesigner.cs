/*
 * Makes the header page's Items panel editable on the design surface under the panel's name, so
 * controls can be placed inside it.
 */
using System.Windows.Forms.Design;
using System.ComponentModel;
using System.Windows.Forms;

namespace CustomControls
{
    public class HeaderTabPageControlDesigner : ParentControlDesigner
    {
        public override void Initialize(IComponent component)
        {
            base.Initialize(component);
            if (component != null)
            {
                HeaderTabPage headerTabPage = (HeaderTabPage)component;
                EnableDesignMode(headerTabPage.Items, headerTabPage.Items.Name);
            }
        }

    }
}
