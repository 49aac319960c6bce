/*
 * Gives the tab control its design-time behaviour: three verbs add a header page, add an extended
 * page or remove the selected page, and a newly dropped control is seeded with two extended pages.
 * Each verb's change runs inside a designer transaction, with change notifications around the
 * collection edit, so the designer records it as one undoable step. It also hides DrawMode from
 * the property grid and watches left-button presses, so clicking a tab header at design time
 * switches pages. Initialize must run first, because every handler uses the control and change
 * service it stores.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms.Design;
using System.Windows.Forms;
using System.ComponentModel.Design;
using System.ComponentModel;
using System.Drawing;

namespace CustomControls
{
    public class ExtendedTabControlDesigner : ParentControlDesigner
    {
        private const int WM_LBUTTONDOWN= 0x201;

        private const string ADD_HEADER_TABPAGE = "Add Header TabPage";
        private const string ADD_EXTENDED_TABPAGE = "Add Extended TabPage";
        private const string REMOVE_SELECTED_TABPAGE = "Remove Selected TabPage";

        private const string HEADER_TABPAGE = "headerTabPage";
        private const string EXTENDED_TABPAGE = "extendedTabPage";

        private ExtendedTabControl m_ExtendedTabControl; 
        private IComponentChangeService m_ChangeService;


        public override void Initialize(IComponent component)
        {
            base.Initialize(component);
             
            m_ExtendedTabControl = component as ExtendedTabControl;
            m_ChangeService = (IComponentChangeService)this.GetService(typeof(IComponentChangeService));
            Verbs.Add(new DesignerVerb(ADD_HEADER_TABPAGE, new EventHandler(OnHeaderTabPageAdded)));
            Verbs.Add(new DesignerVerb(ADD_EXTENDED_TABPAGE, new EventHandler(OnExtendedTabPageAdded)));
            Verbs.Add(new DesignerVerb(REMOVE_SELECTED_TABPAGE, new EventHandler(OnSelectedTabPageRemoved)));

        }

        /// <summary>
        /// Runs when a new control is created on the design surface, after the base defaults, so a
        /// fresh control starts with two extended pages.
        /// </summary>
        public override void InitializeNewComponent(System.Collections.IDictionary defaultValues)
        {
            base.InitializeNewComponent(defaultValues);
            addPages();
        }

        void OnHeaderTabPageAdded(object sender, EventArgs e)
        {
            IDesignerHost designerHost = GetService(typeof(IDesignerHost)) as IDesignerHost;
            // Creating through the host sites the page, gives it a name and lets the designer
            // serialize it.
            HeaderTabPage headerTabPage = (HeaderTabPage)designerHost.CreateComponent(typeof(HeaderTabPage));
            AddTabPage(designerHost, ADD_HEADER_TABPAGE, HEADER_TABPAGE, headerTabPage);
        }

        void OnExtendedTabPageAdded(object sender, EventArgs e)
        {
            IDesignerHost designerHost = GetService(typeof(IDesignerHost)) as IDesignerHost;
            ExtendedTabPage extendedTabPage = (ExtendedTabPage)designerHost.CreateComponent(typeof(ExtendedTabPage));
            AddTabPage(designerHost, ADD_EXTENDED_TABPAGE, EXTENDED_TABPAGE, extendedTabPage);
        }

        void OnSelectedTabPageRemoved(object sender, EventArgs e)
        {
            // With no pages there is nothing to remove, so the verb does nothing.
            if (m_ExtendedTabControl.TabPages.Count > 0)
            {
                IDesignerHost designerHost = GetService(typeof(IDesignerHost)) as IDesignerHost;
                DesignerTransaction designerTransaction = designerHost.CreateTransaction(REMOVE_SELECTED_TABPAGE);
                // get the tabPage that will be removed for the DestroyComponent method.
                TabPage tabPage = m_ExtendedTabControl.SelectedTab;
                // The changing and changed calls bracket the edit, so the designer records the old
                // and new page lists for undo and serialization.
                m_ChangeService.OnComponentChanging(m_ExtendedTabControl , null);
                m_ExtendedTabControl.TabPages.Remove(tabPage);
                m_ChangeService.OnComponentChanged(m_ExtendedTabControl , null, null, null);
                // Call DestroyComponent to actually remove the component.You should not remove components from the designerHost container your self.
                designerHost.DestroyComponent(tabPage);
                designerTransaction.Commit();
            }
        }

        /// <summary>
        /// Picks the smallest counter from 1 up whose generated key is not already a key in
        /// TabPages, which matches by control Name. For example, with headerTabPage1 and
        /// headerTabPage2 present, the new page's Text becomes headerTabPage3. The page is then
        /// added inside the transaction, with change notifications around the add.
        /// </summary>
        private void AddTabPage(IDesignerHost designerHost, string transactionName, string namePrefix , ITabPage tabpage )
        {
            DesignerTransaction designerTransaction = designerHost.CreateTransaction(transactionName);
            bool available = false;
            int counter = 0;

            while (!available)
            {
                counter++;
                available = !m_ExtendedTabControl.TabPages.ContainsKey(GetKey(namePrefix, counter.ToString()));
            }

            tabpage.Text = GetKey(namePrefix, counter.ToString());            
            m_ChangeService.OnComponentChanging(m_ExtendedTabControl, null);
            m_ExtendedTabControl.TabPages.Add((TabPage)tabpage);
            m_ChangeService.OnComponentChanged(m_ExtendedTabControl, null, null, null);
            designerTransaction.Commit();
        }


        /// <summary>
        /// Virtual so a derived designer can seed different pages; if no designer host is
        /// available, nothing is added.
        /// </summary>
        protected virtual void addPages()
        {            
            IDesignerHost designerHost = GetService(typeof(IDesignerHost)) as IDesignerHost;            
            if (designerHost != null)
            {
                ExtendedTabPage extendedTabPage1 = (designerHost.CreateComponent(typeof(ExtendedTabPage))) as ExtendedTabPage;
                ExtendedTabPage extendedTabPage2 = (designerHost.CreateComponent(typeof(ExtendedTabPage))) as ExtendedTabPage;
                extendedTabPage1.Text = "extendedTabPage1";
                extendedTabPage2.Text = "extendedTabPage2";
                m_ExtendedTabControl.TabPages.Add(extendedTabPage1);
                m_ExtendedTabControl.TabPages.Add(extendedTabPage2);                                                
                m_ExtendedTabControl.Invalidate();
            }
        }

        protected override void PreFilterProperties(System.Collections.IDictionary properties)
        {
            base.PreFilterProperties(properties);
            //Remove ownerdraw property support from inspector
            properties.Remove("DrawMode");            
        }

        /// <summary>
        /// On a left-button press, finds the tab under the cursor and selects it with change
        /// notifications, then passes the message on to the base designer in every case.
        /// </summary>
        protected override void WndProc(ref Message m)
        {
            if (m.Msg == WM_LBUTTONDOWN)
            {
               // Get the current mouse location.
               Point p = m_ExtendedTabControl.PointToClient(Cursor.Position);

              // Loop through all of the tab rectangles.
              for (int i = 0; i < m_ExtendedTabControl.TabPages.Count; i++)
                {
                   // Determine if the tab rectangle contains the point where clicked.
                   if (m_ExtendedTabControl.GetTabRect(i).Contains(p))
                     {
                       // If so, set the current Tab to this tab.
                       m_ChangeService.OnComponentChanging(m_ExtendedTabControl, null);
                       m_ExtendedTabControl.SelectedTab = m_ExtendedTabControl.TabPages[i];
                       m_ChangeService.OnComponentChanged(m_ExtendedTabControl, null, null, null);
                       // Ends the loop after the first matching tab.
                       i = m_ExtendedTabControl.TabPages.Count;                      
                   }
                }            
            }            
            base.WndProc(ref m);
        }


        /// <summary>
        /// Joins prefix and counter, e.g. ("extendedTabPage", "2") gives "extendedTabPage2".
        /// </summary>
        private string GetKey(string name, string counter)
        {
            return String.Format("{0}{1}", name, counter);
        }        
    }
}
