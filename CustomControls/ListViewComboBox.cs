/*
 * Draws a combo-box-like control with a sunken border, a drop-down button and a label that shows
 * the chosen item's text, plus a ToolStripDropDown that hosts an ExtendedListView as its list. A
 * click on the control opens the popup below it and focuses the list. A click on a list row, or
 * Enter in the list, copies that item into SelectedListViewitem, which updates the label and
 * raises SelectionChanged, and then runs the close handler. Closing starts a short timer during
 * which clicks cannot reopen the popup, and the row under the mouse is tinted while the mouse
 * moves. Keys typed into the list collect in a search string that a second timer clears after a
 * pause.
 */
#region UsingDirectives
using System;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms.Design;
using System.ComponentModel.Design.Serialization;
using System.ComponentModel.Design;
using System.ComponentModel;
using Timers = System.Timers;
#endregion
namespace CustomControls
{
    /// <summary>
    /// Design-time property filtering comes from ListViewComboBoxDesigner.
    /// </summary>
    [Designer(typeof(ListViewComboBoxDesigner))]
    public class ListViewComboBox 
        : Control
    {
        public delegate void ChangedSelection (object sender, EventArgs e);
        public delegate void DropDownHandler(object sender, EventArgs e);
        private const int WM_VSCROLL = 0x115;
        /// <summary>
        /// Milliseconds the typed search string survives after the last key press in the list; each
        /// new key restarts the wait.
        /// </summary>
        private const Int32 KEY_PRESS_TIMEOUT = 500;

        public event ChangedSelection SelectionChanged;
        public event DropDownHandler DropDown;
        private Label m_Label = null;
        /// <summary>
        /// Width in pixels of the button strip at the right edge; the label gets the rest, and
        /// OnPaint draws the button 2 pixels inside this strip.
        /// </summary>
        private static int m_DropDownButtonWidth = 20;
        private ExtendedListView m_ListView = null;
        private ToolStripDropDown m_ToolStripDropDown = null;
        private ToolStripControlHost m_ListViewHost = null;
        private FourStateListViewItem m_SelectedListViewItem = null;
        /// <summary>
        /// Ticks every 50 ms after the popup closes; OnToolStripDropDownTimer_Elapsed stops it on
        /// its third tick.
        /// </summary>
        private Timers.Timer m_ToolStripDropDownTimer = null;
        private bool m_IsDropDown = false;
        private bool m_IsToolStripDropDownClosedTimerRunning = false;
        private Rectangle m_LabelRectangle = Rectangle.Empty;
        private Size m_DropDownWindowSize = new Size(300, 200);
        private Size m_MinimumSize = Size.Empty;
        /// <summary>
        /// Ticks counted by the close timer: ticks at 0 and 1 are counted up, and reaching 2 ends
        /// the guard, so the guard lasts about 150 ms.
        /// </summary>
        private Int32 m_ToolStripDropDownClosedTimeCounter = 0;
        /// <summary>
        /// Smallest height the control takes; OnFontChanged raises CalculatedHeight above it only
        /// for larger fonts.
        /// </summary>
        private Int32 m_DefaultHeight = 21;
        /// <summary>
        /// Height that OnResize forces on the control; it is 0 until the constructor sets it.
        /// </summary>
        private Int32 m_CalculatedHeight = 0;
        /// <summary>
        /// Index of the item that closing the popup will select; it is set by item selection
        /// changes and by list clicks.
        /// </summary>
        private Int32 m_ListViewIndex = 0;
        /// <summary>
        /// Index of the row currently tinted with the hover color, or -1 when no row is tinted.
        /// </summary>
        private Int32 m_PreviousSelectedListViewItemIndex = -1;
        private Color m_MouseOverListViewItemBackcolor = Color.Orange;
        private Boolean m_ReadOnly = false;
        /// <summary>
        /// Index of the last row the mouse was over; a list click selects this row.
        /// </summary>
        private Int32 m_MouseOverIndex = 0;
        private Timers.Timer m_KeyPressTimer = null;
        private Boolean m_IsTimerRunning = false;
        private StringBuilder m_SearchString = null;

        public ListViewComboBox()
            : base ()
        {
            // User painting with double buffering and redraw on resize lets OnPaint draw the
            // border and button again on every size change without flicker.
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.DoubleBuffer, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            SetStyle(ControlStyles.ResizeRedraw, true);

            m_ToolStripDropDownTimer = new Timers.Timer(50);
            m_Label = new Label();
            m_ListView = new ExtendedListView();
            m_ToolStripDropDown = new ToolStripDropDown();
            //Set Default Dropdown window Size
            m_DropDownWindowSize = new Size(300, 200);
            PreviousSelectedListViewItemIndex = -1;
            SearchString = new StringBuilder();
            KeyPressTimer = new Timers.Timer();
            KeyPressTimer.AutoReset = true;
            KeyPressTimer.Interval = KEY_PRESS_TIMEOUT;
            // Elapsed is marshalled onto this control's thread, so the search string is replaced
            // on the same thread that appends key presses to it.
            KeyPressTimer.SynchronizingObject = this;
            KeyPressTimer.Elapsed += new Timers.ElapsedEventHandler(OnKeyPressTimer_Elapsed);
            ReadOnly = false;
            DefaultHeight = 21;
            // CalculatedHeight must be set before Size, because setting Size runs OnResize, which
            // would otherwise force the height to 0.
            CalculatedHeight = DefaultHeight;
            this.Size = new Size(121, DefaultHeight);
            this.BackColor = SystemColors.Window;
            // For the 121 x 21 default size this gives a 101 x 17 label area, leaving 20 pixels
            // for the button.
            LabelRectangle = new Rectangle(0,0, Width - DropDownButtonWidth, Height - 4);
            MouseOverListViewItemBackcolor = Color.Orange;
            // Key presses reach the list because OnClick focuses it when the popup opens.
            ListView.KeyPress += new KeyPressEventHandler(OnListView_KeyPress);
            m_ListView.Click += new EventHandler(OnListView_Click);
            m_ListView.ItemSelectionChanged += new ListViewItemSelectionChangedEventHandler(OnListView_ItemSelectionChanged);
            m_ListView.MouseMove += new MouseEventHandler(OnListView_MouseMove);
            // The popup's own Closed event and CloseToolStripDropDown share this one handler,
            // which starts the reopen guard.
            m_ToolStripDropDown.Closed += new ToolStripDropDownClosedEventHandler(OnToolStripDropDown_Closed);
            m_ToolStripDropDownTimer.Elapsed += new Timers.ElapsedEventHandler(OnToolStripDropDownTimer_Elapsed);
            m_Label.Size = new Size(LabelRectangle.Width, LabelRectangle.Height);
            m_Label.BorderStyle = BorderStyle.None;
            // The offset of 2,2 keeps the label inside the sunken border drawn in OnPaint.
            m_Label.Location = new Point(2, 2);
            m_Label.TextAlign = ContentAlignment.MiddleLeft;
            m_Label.BackColor = this.BackColor;
            m_Label.Text = null;
            Controls.Add(m_Label);
            m_ListView.FullRowSelect = true;
            m_ListView.GridLines = true;
            m_ListView.MultiSelect = false;
            m_ListView.Scrollable = true;
            m_ListView.HeaderStyle = ColumnHeaderStyle.Nonclickable;
            // AutoSize is off on both the popup and the host so the explicit sizes from
            // setDropDownWindowSize hold; zero margins and padding let the list fill the popup.
            m_ToolStripDropDown.AutoSize = false;
            m_ToolStripDropDown.Margin = Padding.Empty;
            m_ToolStripDropDown.Padding = Padding.Empty;
            // The list view goes into the popup through a control host, which is the only item the
            // popup holds.
            m_ListViewHost = new ToolStripControlHost(this.m_ListView);
            m_ListViewHost.AutoSize = false;
            m_ListViewHost.Margin =  Padding.Empty;
            m_ListViewHost.Padding = Padding.Empty;
            m_ToolStripDropDown.Items.Add(m_ListViewHost);
            setDropDownWindowSize(DropDownWindowSize);
        }

        /// <summary>
        /// The popup, its list view and both timers go with the control, so no timer fires on it
        /// once it is disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                m_ToolStripDropDownTimer.Dispose();
                KeyPressTimer.Dispose();
                m_ToolStripDropDown.Dispose();
                m_ListView.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Key-down handling, and with it the control's KeyDown event, is passed to the base only
        /// while the list view is not in virtual mode.
        /// </summary>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (!ListView.VirtualMode)
            {
                base.OnKeyDown(e);
            }
        }

        #region Properties
        [DefaultValue(typeof(Color), "255,255,255")]
        [Category("Appearance")]
        [Description("The background color of the component.")]
        [Browsable(true)]
        public override Color BackColor
        {
            get { return base.BackColor; }
            set 
            { 
                // The repaint makes OnPaint use the new color; the label keeps the color it was
                // given in the constructor or by ReadOnly.
                base.BackColor = value;
                Invalidate();
            }
        }

        [Category("Misc")]
        [Description("Size of dropdown window")]
        [DefaultValue(typeof(Size), "300,200")]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public Size DropDownWindowSize
        {
            get { return m_DropDownWindowSize; }
            set
            {
                // Setting the size applies it at once to the host, the popup and the list; OnClick
                // applies it again before each opening.
                m_DropDownWindowSize = value;
                setDropDownWindowSize(value);
                Invalidate();
            }
        }

        [Category("Misc")]
        [Description("Set backcolor for mouse move over listviewitem")]
        [DefaultValue(typeof(Color), "255,165,0")]
        [Browsable(true)]
        public Color MouseOverListViewItemBackcolor
        {
            // The mouse-move handler tints the row under the pointer with this color; rows are
            // restored to the list's own BackColor.
            get { return m_MouseOverListViewItemBackcolor; }
            set { m_MouseOverListViewItemBackcolor = value; }
        }

        /// <summary>
        /// Gets or sets the current text in the edit component
        /// </summary>
        [Browsable(false)]
        public String Text
        {
            // Reads and writes the label's text; the base Control.Text is not touched, and the
            // designer hides this property.
            get { return m_Label.Text; }
            set { m_Label.Text = value; }
        }

        /// <summary>
        /// gets current object instance of extendedlistview
        /// </summary>
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public ExtendedListView ListView
        {
            get { return m_ListView; }
        }

        /// <summary>
        /// Gets or sets the minimum size for a control.
        /// </summary>
        [Browsable(false)]
        public override Size MinimumSize
        {
            get { return m_MinimumSize; }
            set
            {
                // The value is only stored in a field and is not handed to the base control.
                m_MinimumSize = value;
            }
        }

        /// <summary>
        /// Gets current selected listviewitem
        /// </summary>
        [Browsable(false)]
        public FourStateListViewItem SelectedListViewitem
        {
            get { return m_SelectedListViewItem; }
            private set
            {
                // Every assignment, even of the same item, copies the item's text into the label
                // and raises SelectionChanged; the value must not be null, since its Text is read
                // right after.
                m_SelectedListViewItem = value;
                m_Label.Text = this.SelectedListViewitem.Text;
                // raise event
                if (SelectionChanged != null)
                {
                    SelectionChanged(this, EventArgs.Empty);
                }                
            }
        }

        //Gets or sets whether text can be changes in the control
        [DefaultValue(false)]
        [Category("Misc")]
        [Description("Controls whether the text in the edit control can be changed or not.")]
        [Browsable(true)]
        public Boolean ReadOnly
        {
            get { return m_ReadOnly; }
            set
            {
                m_ReadOnly = value;
                // The label is grayed or restored only while the control keeps the system Window
                // color; Color.Equals also compares whether a color is a named system color, so a
                // plain white with the same ARGB does not match. A read-only control also ignores
                // clicks in OnClick.
                if (BackColor.Equals(SystemColors.Window))
                {
                    if (m_ReadOnly)
                    {
                        m_Label.BackColor = System.Drawing.SystemColors.Control;
                    }
                    else
                    {
                        m_Label.BackColor = System.Drawing.SystemColors.Window;
                    }
                }
            }
        }

        private static Int32 DropDownButtonWidth
        {
            get { return m_DropDownButtonWidth; }
        }
        #endregion

        #region Private property

        private Rectangle LabelRectangle
        {
            get { return m_LabelRectangle; }
            set { m_LabelRectangle = value; }
        }

        private Boolean IsDropDown
        {
            get { return m_IsDropDown; }
            set { m_IsDropDown = value; }
        }

        private Boolean IsToolStripDropDownCloseTimerRunning
        {
            get { return m_IsToolStripDropDownClosedTimerRunning; }
            set { m_IsToolStripDropDownClosedTimerRunning = value; }
        }

        private Int32 DefaultHeight
        {
            get { return m_DefaultHeight; }
            set { m_DefaultHeight = value; }
        }

        private Int32 CalculatedHeight
        {
            get { return m_CalculatedHeight; }
            set { m_CalculatedHeight = value; }
        }

        private Int32 ListViewIndex
        {
            get { return m_ListViewIndex; }
            set { m_ListViewIndex = value; }
        }

        private Int32 PreviousSelectedListViewItemIndex
        {
            get { return m_PreviousSelectedListViewItemIndex; }
            set { m_PreviousSelectedListViewItemIndex = value; }
        }

        private Timers.Timer KeyPressTimer
        {
            get { return m_KeyPressTimer; }
            set { m_KeyPressTimer = value; }
        }

        private System.Text.StringBuilder SearchString
        {
            get { return m_SearchString; }
            set { m_SearchString = value; }
        }

        private Boolean IsTimerRunning
        {
            get { return m_IsTimerRunning; }
            set { m_IsTimerRunning = value; }
        }

        private Int32 MouseOverIndex
        {
            get { return m_MouseOverIndex; }
            set { m_MouseOverIndex = value; }
        }

        #endregion

        #region Private Method
        /// <summary>
        /// The host, popup and list all get the same size so the list fills the popup exactly.
        /// </summary>
        private void setDropDownWindowSize(Size size)
        {
            m_ListViewHost.Width = size.Width;
            m_ListViewHost.Height = size.Height;
            m_ToolStripDropDown.Width = size.Width;
            m_ToolStripDropDown.Height = size.Height;
            m_ListView.Size = size;
        }

        /// <summary>
        /// Selects the item at ListViewIndex when that index is in range, then runs the close
        /// handler directly. Items must be FourStateListViewItem, or the cast throws. With an empty
        /// list or an index out of range, the selection and label stay as they were.
        /// </summary>
        private void CloseToolStripDropDown()
        {
            if (ListViewIndex >= 0 && ListViewIndex < m_ListView.Items.Count)
            {
                SelectedListViewitem = (FourStateListViewItem)m_ListView.Items[ListViewIndex];
            }
            OnToolStripDropDown_Closed(this, new ToolStripDropDownClosedEventArgs(ToolStripDropDownCloseReason.CloseCalled));
        }

        #endregion

        #region Protected Method
        protected override void OnFontChanged(EventArgs e)
        {
            // The height is the font size times 2.54, rounded by Convert.ToInt32 (half to even)
            // and floored at DefaultHeight: a size of 8.25 gives 20.955, rounded to 21, so the
            // height stays 21; a size of 12 gives 30.48, so the control grows to 30. OnResize then
            // applies it.
            Int32 height = (Convert.ToInt32(Font.Size * 2.54));
            if (height > DefaultHeight)
            {
                CalculatedHeight = height;
            }
            else
            {
                CalculatedHeight = DefaultHeight;
            }
            base.OnFontChanged(e);
            OnResize(e);
        }

        // The label is sized from the control's own size in OnResize; scaling it again after
        // the control (when a form auto-scales) would cover the drop-down button.
        protected override bool ScaleChildren
        {
            get { return false; }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            // The height is pinned to CalculatedHeight; setting Size raises a nested resize, which
            // finds the height already matching and only lays out the label.
            if (Size.Height != CalculatedHeight)
            {
                Size = new Size(Width, CalculatedHeight);
            }
            LabelRectangle = new Rectangle(0, 0, Width - DropDownButtonWidth, Height - 4);
            m_Label.Size = new Size(LabelRectangle.Width, LabelRectangle.Height);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // With the default 121 x 21 size the button rectangle is 16 x 17 at x = 103, inside
            // the rightmost 20 pixels and the 2-pixel border.
            ControlPaint.DrawBorder3D(e.Graphics, this.ClientRectangle, Border3DStyle.Sunken);
            ControlPaint.DrawComboButton(e.Graphics, new Rectangle(Width - DropDownButtonWidth + 2, 2, DropDownButtonWidth - 4, Height - 4), ButtonState.Normal);
        }
        #endregion

        #region Private Event
        //elapsed event of keypress timer
        private void OnKeyPressTimer_Elapsed(Object sender, Timers.ElapsedEventArgs e)
        {
            // Runs once typing has paused for KEY_PRESS_TIMEOUT; stopping the auto-reset timer and
            // starting a new builder ends the current search string.
            KeyPressTimer.Stop();
            IsTimerRunning = false;
            SearchString = new StringBuilder();
        }

        //Listview KeyPress event
        private void OnListView_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Setting Interval on a running System.Timers.Timer restarts its count, so each key
            // press pushes the reset back another 500 ms: typing a, b and c 200 ms apart keeps
            // "abc" until 500 ms after c.
            if (IsTimerRunning)
            {
                KeyPressTimer.Interval = KEY_PRESS_TIMEOUT;
            }
            else
            {
                KeyPressTimer.Start();
                IsTimerRunning = true;
            }
            // Enter picks the item last reported by ItemSelectionChanged and closes the popup; it
            // is still added to the search string.
            if (e.KeyChar == (char)Keys.Enter)
            {
                CloseToolStripDropDown();
            }
            //append the keychar to Searchstring
            SearchString.Append(e.KeyChar);
        }

        //Handler of ToolStripDropDown's Close event
        private void OnToolStripDropDown_Closed(object sender, ToolStripDropDownClosedEventArgs e)
        {
            m_ToolStripDropDown.Hide();
            // Until the guard ends, OnClick does not open the popup, so a click on the control
            // within about 150 ms of closing does not reopen it.
            IsToolStripDropDownCloseTimerRunning = true;
            m_ToolStripDropDownTimer.Start();
            // The tinted row, if any, goes back to the list's color so the next opening starts
            // untinted.
            if (PreviousSelectedListViewItemIndex > -1)
            {
                m_ListView.Items[PreviousSelectedListViewItemIndex].BackColor = m_ListView.BackColor; 
            }
            PreviousSelectedListViewItemIndex = -1;
            IsDropDown = false;
        }

        //Handler of Click event
        protected override void OnClick(EventArgs e)
        {
            if ((!IsDropDown) && (!IsToolStripDropDownCloseTimerRunning) && (!ReadOnly))
            {
                // The list is sized to the popup again, as a size set on the list itself would show
                // its middle rather than its first rows.
                setDropDownWindowSize(DropDownWindowSize);
                // The popup is shown at (0, Height) in control coordinates, directly under the
                // control; focusing the list then routes typed keys to its KeyPress handler.
                m_ToolStripDropDown.Show(this, 0, Height);
                ListView.Focus();
                IsDropDown = true;
                if (DropDown != null)
                {
                    DropDown(this, EventArgs.Empty);
                }
            }
        }

        //Hander of ListView's Click event
        private void OnListView_Click(object sender, EventArgs e)
        {
            // The row last under the mouse is used rather than the list's selection, so a click
            // picks the row the hover tint shows; before any mouse move this is row 0.
            ListViewIndex = MouseOverIndex;
            CloseToolStripDropDown();
        }

        //Handler of ListView's ItemSelectionChanged event
        private void OnListView_ItemSelectionChanged(object sender, ListViewItemSelectionChangedEventArgs e)
        {
            // e.IsSelected is not checked, so the index of an item losing selection is stored as
            // well; arrow keys in the list update the index that Enter will pick.
            ListViewIndex = e.ItemIndex;
            m_ListView.FocusedItem = m_ListView.Items[ListViewIndex];
        }

        //Handler of ListView's MouseMove event
        private void OnListView_MouseMove(object sender, MouseEventArgs e)
        {
            if (ListView.Items.Count > 0)
            {
                // Moving from row 2 to row 5 restores row 2 to the list color, tints row 5 and
                // records 5 in both indexes; over empty space nothing changes, so the last row
                // stays tinted.
                ListViewItem selItem = m_ListView.HitTest(e.Location).Item;
                if (selItem != null)
                {
                    MouseOverIndex = selItem.Index;
                    // Set mouse move over backcolor to selected listviewitem
                    if (PreviousSelectedListViewItemIndex != selItem.Index)
                    {
                        if (PreviousSelectedListViewItemIndex > -1)
                        {
                            m_ListView.Items[PreviousSelectedListViewItemIndex].BackColor = m_ListView.BackColor; 
                        }
                        PreviousSelectedListViewItemIndex = selItem.Index;
                        selItem.BackColor = MouseOverListViewItemBackcolor;
                    }
                }
            }
        }

        // ToolStripDropDown Timer elapsed event
        private void OnToolStripDropDownTimer_Elapsed(object sender, Timers.ElapsedEventArgs e)
        {
            // The timer ticks at 50, 100 and 150 ms: the first two ticks raise the counter to 1
            // and 2, and the third stops the timer, resets the counter and lifts the guard, so
            // clicks open the popup again after about 150 ms.
            if (m_ToolStripDropDownClosedTimeCounter < 2)
            {
                IsToolStripDropDownCloseTimerRunning = true;
                m_ToolStripDropDownClosedTimeCounter++;
            }
            else
            {
                m_ToolStripDropDownTimer.Stop();
                m_ToolStripDropDownClosedTimeCounter = 0;
                IsToolStripDropDownCloseTimerRunning = false;
            }
        }

        //OnMouseScroll event
        private void OnMouseScroll(ScrollEventArgs e)
        {
            // Only the end of a scroll triggers a repaint.
            if (e.Type == ScrollEventType.EndScroll)
                Invalidate();
        }

        #endregion

        //Overrided wndproc
        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            if (m.Msg.Equals(WM_VSCROLL))
            {
                // The message's WParam is cast to ScrollEventType, whose values are the Win32
                // scroll request codes, and passed to OnMouseScroll.
                OnMouseScroll(new ScrollEventArgs((ScrollEventType)m.WParam.ToInt32(), 0));
            }
        }

        //Get the current selected search string
        public String GetSearchString()
        {
            // Returns the keys typed in the list since the last pause of KEY_PRESS_TIMEOUT, Enter
            // included; after a pause it is empty.
            return SearchString.ToString();
        }
    }
}
