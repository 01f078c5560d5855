using System.ComponentModel;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A tab control whose pages are tbTabPanelPages.
    /// </summary>
    [Designer(typeof(TabPanelDesigners.TabPanelDesigner))]
    public class tbTabPanel : TabControl
    {
        public tbTabPanel()
        {
            Pages = new PageCollection(this);
        }

        public PageCollection Pages { get; private set; }

        public sealed class PageCollection
        {
            private readonly tbTabPanel owner;

            internal PageCollection(tbTabPanel owner)
            {
                this.owner = owner;
            }

            public int Count
            {
                get { return owner.TabPages.Count; }
            }

            public tbTabPanelPage Add(string name, string text)
            {
                tbTabPanelPage page = new tbTabPanelPage();
                page.Name = name;
                page.Text = text;
                owner.TabPages.Add(page);
                return page;
            }
        }
    }

    public class tbTabPanelPage : TabPage
    {
    }
}
