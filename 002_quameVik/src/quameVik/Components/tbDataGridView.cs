/*
 * Extends the Windows Forms grid with a custom row template and two private delegate types.
 */
using System.Windows.Forms;

namespace quameVik.Components
{
    public partial class tbDataGridView : DataGridView
    {
        public tbDataGridView()
        {
            // The grid clones this template when it adds new rows.
            RowTemplate = new tbDataGridViewRow();
        }

        private delegate void AddGroupHandler(string groupText, object[] values, string index, int insertIndex);
        private delegate void GroupRowHandler(tbDataGridViewRow row);
    }
}
