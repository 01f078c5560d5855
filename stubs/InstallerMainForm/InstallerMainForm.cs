using System.Windows.Forms;

namespace quameVik.PkgInstaller
{
    /// <summary>
    /// STAND-IN for the larger host program's installer window, which shows the iPhone and the
    /// Android installer side by side and has a status bar; that window is not part of the source.
    /// Here no iPhone installer is shown beside the Android one, and the status text goes to the
    /// label that the Android window names (its own bottom line), if any.
    /// </summary>
    public class InstallerMainForm
    {
        private static readonly InstallerMainForm instance = new InstallerMainForm();

        public static InstallerMainForm Instance()
        {
            return instance;
        }

        public bool IOSVisible { get; set; }

        public Label StatusLabel { get; set; }

        public string StatusText
        {
            get { return StatusLabel == null ? string.Empty : StatusLabel.Text; }
            set { if (StatusLabel != null) StatusLabel.Text = value; }
        }
    }
}
