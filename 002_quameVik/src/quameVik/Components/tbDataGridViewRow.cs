using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// The row type of a tbDataGridView (its row template).
    /// </summary>
    public class tbDataGridViewRow : DataGridViewRow
    {
    }

    public class tbDataGridViewButtonCell : DataGridViewButtonCell
    {
    }
}
