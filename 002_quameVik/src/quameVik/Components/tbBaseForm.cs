using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// The base of the program's windows.
    /// </summary>
    public class tbBaseForm : Form
    {
        /// <summary>
        /// Lays out and captions a window's controls; each window adds its own. Protected internal,
        /// so that code beside the window can ask for it and a window in another assembly can
        /// override it.
        /// </summary>
        protected internal virtual void SetInterface()
        {
        }
    }
}
