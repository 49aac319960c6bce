/*
 * Lets the property grid's collection editor for TabPages offer header and extended pages as new
 * items, while it treats every item as ITabPage.
 */
using System;
using System.ComponentModel.Design;

namespace CustomControls
{
    public class ExtendedTabControlTabPagesCollectionEditor: CollectionEditor
    {
        public ExtendedTabControlTabPagesCollectionEditor(Type type) : base(type)
        {}

        protected override Type CreateCollectionItemType()
        {
            return typeof(ITabPage);
        }

        protected override Type[] CreateNewItemTypes()
        { 
                return new Type[]{typeof(HeaderTabPage) , typeof(ExtendedTabPage)};
               
        }
    
    }
}
