using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// The base of the tb grid columns. A column type that makes its own copy in Clone hands it to
    /// tbClone, which gives the copy this column's settings.
    /// </summary>
    public class tbDataGridViewColumn : DataGridViewColumn
    {
        protected void tbClone(tbDataGridViewColumn column)
        {
            if (CellTemplate != null)
            {
                column.CellTemplate = (DataGridViewCell)CellTemplate.Clone();
            }
            column.Name = Name;
            column.HeaderText = HeaderText;
            column.ToolTipText = ToolTipText;
            column.DataPropertyName = DataPropertyName;
            column.Width = Width;
            column.MinimumWidth = MinimumWidth;
            column.FillWeight = FillWeight;
            column.AutoSizeMode = AutoSizeMode;
            column.SortMode = SortMode;
            column.Resizable = Resizable;
            column.ReadOnly = ReadOnly;
            column.Visible = Visible;
            column.Frozen = Frozen;
            column.DividerWidth = DividerWidth;
            column.ContextMenuStrip = ContextMenuStrip;
            column.Tag = Tag;
            if (HasDefaultCellStyle)
            {
                column.DefaultCellStyle = DefaultCellStyle.Clone();
            }
        }
    }
}
