/*
 * The members the tab control's drawing reads from each tab page.
 */
namespace CustomControls
{
    public interface ITabPage
    {
        int ImageIndex { get; set; }
        string ImageKey { get; set; }
        string Text { get; set; }
    }
}
