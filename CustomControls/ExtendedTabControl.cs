/*
 * Draws the tab headers itself. The constructor switches to fixed owner drawing and hooks
 * DrawItem, so one handler paints each header: it picks text and fill colours from the page's
 * state, centres the text, and then places the page's image. The two colour properties repaint the
 * control as soon as they change. MouseClick lets outside code select the tab under a point.
 * TabPages is exposed again only to attach a collection editor that creates header and extended
 * pages.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel.Design;

namespace CustomControls
{
    [ToolboxBitmap(typeof(System.Windows.Forms.TabControl))]
    [Designer(typeof(ExtendedTabControlDesigner), typeof(IDesigner))]    
    public class ExtendedTabControl : TabControl , IExtendedTabControl
    {        
        private Color  m_SelectedTabForeColor;
        private Color  m_SelectedTabBackColor;      
        
        public ExtendedTabControl()
        {           
          this.DrawItem +=new DrawItemEventHandler(OnExtendedTabControl_DrawItem);
          this.Margin = new Padding(0);
          this.Padding = new Point(0);
          // Without owner drawing, the DrawItem handler hooked above is never raised, so none of
          // the custom colours would show.
          DrawMode = TabDrawMode.OwnerDrawFixed;
          SelectedTabForeColor = Color.Black;
          SelectedTabBackColor = Color.Silver;      
        }

        /// <summary>
        /// Hides the base property only to attach the editor; reads still go to the base
        /// collection.
        /// </summary>
        [Editor(typeof(ExtendedTabControlTabPagesCollectionEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public new TabPageCollection TabPages
        {
            get
            {
                return base.TabPages;
            }
        }

        [DefaultValue(typeof(Color), "Black"), Category("Misc"), Description("Selected tab foreground color"), Browsable(true)]
        public Color SelectedTabForeColor
        {
            get { return m_SelectedTabForeColor; }
            set 
            {
                m_SelectedTabForeColor = value;
                // Refresh repaints at once, so the new colour shows on the selected header.
                this.Refresh();
            }
        }

        [DefaultValue(typeof(Color), "Silver"), Category("Misc"), Description("Selected tab background color"), Browsable(true)]
        public Color SelectedTabBackColor
        {
            get { return m_SelectedTabBackColor; }
            set
            {
                m_SelectedTabBackColor = value;
                this.Refresh();
            }
        }

        private void OnExtendedTabControl_DrawItem(object sender, DrawItemEventArgs e)
        {
            
            Graphics g = e.Graphics;            
            Brush _TextBrush = null;            
            ITabPage tabPage = (ITabPage)TabPages[e.Index];
           
            Rectangle _TabBounds = GetTabRect(e.Index);

            Type type = TabPages[e.Index].GetType();
            // Chooses one of three looks. An ExtendedTabPage marked not selectable gets grey text
            // whatever its state, the selected tab gets the two selected colours, and any other
            // tab uses the event's fore colour.
            if (type == typeof(ExtendedTabPage) && !((ExtendedTabPage)tabPage).Selectable)
            {  
                _TextBrush = new SolidBrush(SystemColors.GrayText);
                g.FillRectangle(Brushes.Transparent, e.Bounds);          
            }
            else if (e.State == DrawItemState.Selected)
            {
                _TextBrush = new SolidBrush(SelectedTabForeColor);
                // Draw a different background color, and don't paint a focus rectangle.
                using (Brush backBrush = new SolidBrush(SelectedTabBackColor))
                {
                    g.FillRectangle(backBrush, e.Bounds);
                }

            }
            else
            {
                _TextBrush = new System.Drawing.SolidBrush(e.ForeColor);                
                g.FillRectangle(Brushes.Transparent, e.Bounds);           
            }

            // Draw string. Center the text.
            StringFormat _StringFormat= new StringFormat();
            _StringFormat.Alignment = StringAlignment.Center;
            _StringFormat.LineAlignment = StringAlignment.Center;
            // Left or right tabs stand on end, so the text runs vertically to fit them.
            if (Alignment == TabAlignment.Left || Alignment == TabAlignment.Right)
            {
                _StringFormat.FormatFlags = StringFormatFlags.DirectionVertical;
            }
            g.DrawString(tabPage.Text, this.Font, _TextBrush, _TabBounds, _StringFormat);
            // The brush and format are made for this paint alone.
            _TextBrush.Dispose();
            _StringFormat.Dispose();

            // A non-empty ImageKey wins over ImageIndex; an index of -1 with no key draws no
            // image.
            if (tabPage.ImageKey != null && tabPage.ImageKey != String.Empty || tabPage.ImageIndex > -1)
            {
                Image image = null;
                if (tabPage.ImageKey != null && tabPage.ImageKey != String.Empty) 
                {
                    image  = ImageList.Images[tabPage.ImageKey] ;
                }
                else
                {
                    image = ImageList.Images[tabPage.ImageIndex] ;
                }

                int xCoord, yCoord;

                // Worked example for bounds at (10,5): unselected horizontal gives (8,4) and
                // selected gives (12,8). With left or right tabs x grows by 4, or by 2 net when
                // selected, giving (12,4) and (14,8).
                xCoord = e.Bounds.Location.X - 2;
                yCoord = e.Bounds.Location.Y - 1;

                // Adjust the location.
                if (e.State == DrawItemState.Selected)
                {
                    xCoord = e.Bounds.Location.X + 2;
                    yCoord = e.Bounds.Location.Y + 3;
                }

                // Adjust the location if we're dealing with vertical tabs.
                if (Alignment == TabAlignment.Left || Alignment == TabAlignment.Right)
                    {
                        xCoord += 4;
                    if (e.State == DrawItemState.Selected)
                       {
                        xCoord -= 2;
                    }
                }

                // Draw the image in the tab.
                if (image != null)
                  g.DrawImage(image, new Point(xCoord, yCoord));
            }

        }

        /// <summary>
        /// Selects the first tab whose header rectangle holds the point, which must be in this
        /// control's client coordinates; a point outside every header changes nothing.
        /// </summary>
        public void MouseClick(Point location)
        {
            for (int i = 0; i < TabPages.Count; i++)
            {
                // Determine if the tab rectangle contains the point where clicked.
                if (GetTabRect(i).Contains(location))
                {
                    // If so, set the current Tab to this tab.
                    SelectedTab = TabPages[i];
                    // Setting i to the count ends the loop after the first hit.
                    i = TabPages.Count;
                }
            }
        }

    }
}
