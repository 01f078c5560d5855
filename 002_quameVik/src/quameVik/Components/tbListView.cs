using System.Windows.Forms;

namespace quameVik.Components
{
    public class tbListView : ListView
    {
        /// <summary>
        /// Tells the list that its scroll position was changed from code, so it redraws what now
        /// shows.
        /// </summary>
        public void SetScrollChanged()
        {
            Invalidate();
        }
    }
}
