using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbWebBrowser : WebBrowser
    {
    }

    public class tbWebBrowserEx : tbWebBrowser
    {
    }
}
