/*
 * Holds the page's contents in one panel that fills the page. Selectable records the flag that the
 * tab control's drawing reads, and it also enables or disables that panel, so a non-selectable
 * page's controls stop taking input.
 */
using System.Windows.Forms;
using System.ComponentModel;
using System.ComponentModel.Design;

namespace CustomControls
{
    [Designer(typeof(ExtendedTabPageControlDesigner), typeof(IDesigner))]
    public class ExtendedTabPage : TabPage , ITabPage
    {
        private bool m_Selectable;
        private System.Windows.Forms.Panel m_PanelItems;

        public ExtendedTabPage()
        {
            m_Selectable = true;
            this.m_PanelItems = new Panel();
            this.m_PanelItems.Dock = DockStyle.Fill;
            this.m_PanelItems.BorderStyle = BorderStyle.None;
            this.Controls.Add(this.m_PanelItems);
            this.m_PanelItems.BringToFront();
        }

        [Browsable(true), Category("Misc"), Description("Is this tabpage selectable"), DefaultValue(true)]
        public bool Selectable
        {
            get { return m_Selectable; }
            set { SetSelectable(value); }
        }

        /// <summary>
        /// Content serialization writes the panel's child controls into the form's code; Browsable
        /// false keeps the panel out of the property grid.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Browsable(false)]
        public Panel Items
        {
            get { return m_PanelItems; }	        
        }

        private void SetSelectable(bool value)
        {
            m_Selectable = value;
            this.m_PanelItems.Enabled = value;
        }

        #region ITabPage Members

        /// <summary>
        /// Explicit members forward to TabPage's own properties; Text comes straight from TabPage.
        /// </summary>
        int ITabPage.ImageIndex
        {
            get { return this.ImageIndex; }
            set { this.ImageIndex = value; }
        }

        string ITabPage.ImageKey
        {
            get { return this.ImageKey; }
            set { this.ImageKey = value; }
        }

        #endregion
    }
}
