/*
 * Shows a coloured header strip above a fill panel that holds the page's contents. The header
 * label shows the page text and a push-pin icon, or push-pin and close icons when ShowClose is on.
 * SetControlPicture works out the icons' hit rectangles from the label's size and runs again
 * whenever the size or ShowClose changes. Mouse moves over the icons set a highlight rectangle,
 * which the label's Paint handler fills with a translucent brush. Clicking the pin sends a
 * PushPinClickEvent through the static dispatcher, and clicking close disposes the page.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using System.ComponentModel.Design;

namespace CustomControls
{
    /// <summary>
    /// Event data that carries the object raising the click; HeaderTabPage passes itself.
    /// </summary>
    public class PushPinClickEvent: EventArgs
    {
        
        private object m_Sender;

        public PushPinClickEvent(object sender)
        {
            m_Sender = sender;        
        }

        public object Sender
        {
            get{return m_Sender;}        
        }

    }

    [Designer(typeof(HeaderTabPageControlDesigner), typeof(IDesigner))]
    public class HeaderTabPage : TabPage , ITabPage
    {
        private const int WM_MOUSEMOVE = 0x200;
        private System.Windows.Forms.ImageList imageListHeader;
        private Label labelHeader;
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Hit areas in label coordinates. The control box spans every icon, and the highlight is
        /// either empty or a copy of one icon area.
        /// </summary>
        private Rectangle m_RectanglePushPin;
        private Rectangle m_RectangleClose;
        private Rectangle m_RectangleControlBox;
        private Rectangle m_HighLightRectangle;        
        private int m_Xoffset;
        private bool m_Showclose;
        private Brush m_HighLightRectangleBrush;

        private Color m_HeaderSelectedButtonHighLightColor;
        private Color m_HeaderBackgroundColor;

        private System.Windows.Forms.Panel m_PanelItems;    
    
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HeaderTabPage));
            this.imageListHeader = new System.Windows.Forms.ImageList(this.components);
            this.SuspendLayout();
            // 
            // imageListHeader
            // 
            this.imageListHeader.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageListHeader.ImageStream")));
            this.imageListHeader.TransparentColor = System.Drawing.Color.Transparent;
            this.imageListHeader.Images.SetKeyName(0, "pushpin_close_32x16.png");
            this.imageListHeader.Images.SetKeyName(1, "pushpin_32x16.png");
            // 
            // HeaderTabPage
            // 
            this.ResumeLayout(false);           
        }



        public HeaderTabPage()
        {
            // Must come first, because the header label below uses the image list created here.
            InitializeComponent();

            this.labelHeader = new Label();            
            this.labelHeader.Dock = DockStyle.Top;
            this.labelHeader.ImageAlign = ContentAlignment.MiddleRight;
            this.labelHeader.ImageKey = "pushpin_32x16.png";
            this.labelHeader.ImageList = this.imageListHeader;
            this.labelHeader.Location = new System.Drawing.Point(0, 0);
            this.labelHeader.Name = "labelHeader";
            this.labelHeader.Size = new System.Drawing.Size(100, 20);
            this.labelHeader.TabIndex = 0;
            this.labelHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

            this.m_PanelItems = new Panel();
            this.m_PanelItems.Dock  = DockStyle.Fill;
            this.m_PanelItems.BorderStyle = BorderStyle.None;
             
            this.TextChanged +=new EventHandler(OnHeaderTabPage_TextChanged);

            this.labelHeader.MouseMove += new MouseEventHandler(OnLabelHeader_MouseMove);
            this.labelHeader.MouseLeave += new EventHandler(OnLabelHeader_MouseLeave);
            this.labelHeader.MouseClick += new MouseEventHandler(OnLabelHeader_MouseClick);
            this.labelHeader.Paint += new PaintEventHandler(OnLabelHeader_Paint);
            this.labelHeader.Resize += new EventHandler(OnLabelHeader_Resize);

                        
            // These setters touch the label and rebuild the icon rectangles, so they run only
            // after the label exists; setting the highlight colour also creates the first
            // highlight brush.
            this.UseVisualStyleBackColor = true;
            this.BorderStyle = BorderStyle.FixedSingle;            
            this.ShowClose = false;
            this.HeaderBackgroundColor = Color.LightBlue;            
            this.HeaderSelectedButtonHighLightColor = Color.Red;

            // The panel is added second and brought to front, so docking places it last and it
            // fills the space left under the top-docked label.
            this.Controls.Add(this.labelHeader);
            this.Controls.Add(this.m_PanelItems);
            this.m_PanelItems.BringToFront();
            HideHighLightRectangle();
            SetControlPicture();           

        }

        /// <summary>
        /// Worked example for a 100 by 20 label: without close, the pin box is (80,2,16,16). With
        /// close, the pin box is (63,2,16,16), the close box is (79,2,16,16) and the control box
        /// spans both at (63,2,32,16). The icons sit 4 or 5 pixels from the right edge, centred
        /// vertically.
        /// </summary>
        private void SetControlPicture()
        {
            if (!this.ShowClose)
            {
                this.labelHeader.ImageKey = "pushpin_32x16.png";
                m_Xoffset = this.labelHeader.Width - 16 - 4;
                int yOffset = (this.labelHeader.Height - 16) / 2;
                m_RectangleControlBox = new Rectangle(m_Xoffset, yOffset, 16, 16);
                // Without a close button there is no close area to hit.
                m_RectangleClose = Rectangle.Empty;
                m_RectanglePushPin = new Rectangle(m_Xoffset, yOffset, 16, 16);            
            }
            else
            {
                this.labelHeader.ImageKey = "pushpin_close_32x16.png";
                m_Xoffset = this.labelHeader.Width - 32 - 5;
                int yOffset = (this.labelHeader.Height - 16) / 2;
                m_RectangleControlBox = new Rectangle(m_Xoffset, yOffset, 32, 16);
                m_RectanglePushPin = new Rectangle(m_Xoffset, yOffset, 16, 16);
                m_RectangleClose = new Rectangle(m_Xoffset + 16, yOffset, 16, 16);            
            }
        }

        private void OnLabelHeader_MouseMove(object sender, MouseEventArgs e)
        {            
            // Outside the control box the highlight is cleared. Inside, it follows the close box
            // when the pointer is over it and the pin otherwise; with no close button, the empty
            // close box never matches.
            if(m_RectangleControlBox.Contains(e.Location))
            {
                if(m_RectangleClose.Contains(e.Location))
                {
                     m_HighLightRectangle = m_RectangleClose;                
                }
                else
                {
                   m_HighLightRectangle = m_RectanglePushPin;
                }
            }
            else
            {
                HideHighLightRectangle();
            }
            // Invalidates on every move so the Paint handler redraws the highlight or erases it.
            this.labelHeader.Invalidate();
        }

        private void OnLabelHeader_MouseLeave(object sender, EventArgs e)
        {
            HideHighLightRectangle();
            this.labelHeader.Invalidate();
        }

        private void OnLabelHeader_MouseClick(object sender, MouseEventArgs e)
        {
            // The pin is tested first and returns early, so one click triggers at most one action.
            if(this.m_RectanglePushPin.Contains(e.Location))
            {
                DispatcherPushPinClickEvent.sendPushPinClickEvent(new PushPinClickEvent(this));
                HideHighLightRectangle();
                return;
            }

            if (this.m_RectangleClose.Contains(e.Location))
            {
                // Closes the page by disposing it, which also releases the highlight brush through
                // Dispose below.
                this.Dispose();                
            }
        }

        private void OnLabelHeader_Paint(object sender, PaintEventArgs e)
        {
            // Only a non-empty highlight is filled, so a cleared highlight leaves the header
            // plain.
            if (m_HighLightRectangle.Height > 0 && m_HighLightRectangle.Width > 0)
            {
                e.Graphics.FillRectangle(this.HighLightRectangleBrush, m_HighLightRectangle);
            }

        }

        private void OnLabelHeader_Resize(object sender, EventArgs e)
        {
            // A docked label changes width with the page, so the icon boxes are rebuilt and any
            // highlight, which may now be misplaced, is dropped.
            HideHighLightRectangle();
            SetControlPicture();
        }

        private void OnHeaderTabPage_TextChanged(object sender, EventArgs e)
        {
            // Keeps the header caption in step with the tab's text.
            this.labelHeader.Text = this.Text;
        }

        /// <summary>
        /// An empty size means nothing is painted; callers invalidate the label themselves when the
        /// change must show.
        /// </summary>
        public void HideHighLightRectangle()
        {
            m_HighLightRectangle = Rectangle.Empty;
        }

        [DefaultValue(false)]        
        [Category("Misc"),Description("Show close button"), Browsable(true)]
        public bool ShowClose
        {

            get { return m_Showclose; }

            // Swaps the header icon and rebuilds the hit boxes at once.
            set {
                m_Showclose = value;
                SetControlPicture();                    
                }
        }


        [Description("Header background color"), Category("Misc"), Browsable(true) ,DefaultValue(typeof(Color), "LightBlue")]
        public Color HeaderBackgroundColor
        {
            get { return m_HeaderBackgroundColor; }
            set 
            {
                m_HeaderBackgroundColor = value;
                this.labelHeader.BackColor = this.HeaderBackgroundColor;
            }
        }

        [Description("Selected header button highlight color"), Category("Misc"), Browsable(true) , DefaultValue(typeof(Color) , "Red")]
        public Color HeaderSelectedButtonHighLightColor
        {
            get { return m_HeaderSelectedButtonHighLightColor; }
            set 
            { 
                m_HeaderSelectedButtonHighLightColor = value;
                // Rebuilds the brush so the next paint uses the new colour.
                SetHighLightRectangleBrush();
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Browsable(false)]
        public Panel Items
        {
            get { return m_PanelItems; }		
        }

        private Brush HighLightRectangleBrush
        {
            get { return m_HighLightRectangleBrush; }
            set { m_HighLightRectangleBrush = value; }
        }

        /// <summary>
        /// Alpha 96 out of 255 makes the highlight about 38% opaque, so the icon stays visible
        /// under it. A new brush is made on every colour change, and the one it replaces is
        /// released.
        /// </summary>
        private void SetHighLightRectangleBrush()
        {
            if (this.HighLightRectangleBrush != null)
            {
                this.HighLightRectangleBrush.Dispose();
            }
            this.HighLightRectangleBrush = new SolidBrush(Color.FromArgb(96, HeaderSelectedButtonHighLightColor.R, HeaderSelectedButtonHighLightColor.G, HeaderSelectedButtonHighLightColor.B));
        }

        /// <summary>
        /// Releases the last highlight brush with the page.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.HighLightRectangleBrush != null)
            {
                this.HighLightRectangleBrush.Dispose();
            }
            base.Dispose(disposing);
        }

        #region ITabPage Members

        /// <summary>
        /// Explicit members forward to TabPage's properties; Text comes from TabPage itself.
        /// </summary>
        int ITabPage.ImageIndex
        {
            get  { return this.ImageIndex; }
            set  { this.ImageIndex = value; }
        }

        string ITabPage.ImageKey
        {   get   { return this.ImageKey; }
            set { this.ImageKey = value; }
        }
        #endregion
    }
}
