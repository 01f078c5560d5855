using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbRichTextBox : RichTextBox
    {
    }
}
