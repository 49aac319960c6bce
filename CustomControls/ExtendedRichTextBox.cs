using System.Windows.Forms;

namespace CustomControls
{
    /// <summary>
    /// Rich text box of the project screens; the designers set only members of RichTextBox.
    /// </summary>
    public class ExtendedRichTextBox : RichTextBox
    {
    }
}
