/*
 * Lets callers select a tab by a point in control coordinates.
 */
using System.Drawing;

namespace CustomControls
{
    public interface IExtendedTabControl
    {        
        void MouseClick(Point location);        
    }
}
