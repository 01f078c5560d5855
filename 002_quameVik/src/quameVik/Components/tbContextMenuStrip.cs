using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbContextMenuStrip : ContextMenuStrip
    {
    }
}
