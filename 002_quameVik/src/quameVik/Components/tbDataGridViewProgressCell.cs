using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A grid cell that shows the progress of one install: a bar with the percent (Value 0 to 100),
    /// a striped bar while waiting for a step without a percent, or the failure text once set.
    /// Value -1 shows no bar.
    /// </summary>
    public class tbDataGridViewProgressCell : DataGridViewCell
    {
        private bool isWaiting;
        private string installFailedText = string.Empty;

        public override System.Type ValueType
        {
            get { return typeof(int); }
        }

        public override System.Type FormattedValueType
        {
            get { return typeof(string); }
        }

        /// <summary>
        /// The percent done, kept between -1 (no progress shown) and 100.
        /// </summary>
        public new int Value
        {
            get { return base.Value is int ? (int)base.Value : -1; }
            set { base.Value = System.Math.Max(-1, System.Math.Min(100, value)); }
        }

        public bool tbIsWaiting
        {
            get { return isWaiting; }
            set
            {
                isWaiting = value;
                Repaint();
            }
        }

        public string tbInstallFailedText
        {
            get { return installFailedText; }
            set
            {
                installFailedText = value ?? string.Empty;
                Repaint();
            }
        }

        private void Repaint()
        {
            if (DataGridView != null && RowIndex >= 0)
            {
                DataGridView.InvalidateCell(this);
            }
        }

        public override object Clone()
        {
            tbDataGridViewProgressCell cell = (tbDataGridViewProgressCell)base.Clone();
            cell.isWaiting = isWaiting;
            cell.installFailedText = installFailedText;
            return cell;
        }

        /// <summary>
        /// Draws with brushes and pens of its own: under Mono the shared ones and TextRenderer lose
        /// their colours inside a grid's painting.
        /// </summary>
        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState,
            object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            bool selected = (cellState & DataGridViewElementStates.Selected) != 0;
            if ((paintParts & DataGridViewPaintParts.Background) != 0)
            {
                using (Brush back = new SolidBrush(selected ? cellStyle.SelectionBackColor : cellStyle.BackColor))
                {
                    graphics.FillRectangle(back, cellBounds);
                }
            }
            if ((paintParts & DataGridViewPaintParts.Border) != 0)
            {
                PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle);
            }
            int percent = value is int ? (int)value : -1;
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0 || (installFailedText.Length == 0 && !isWaiting && percent < 0))
            {
                return;
            }
            Rectangle inner = new Rectangle(cellBounds.X + 4, cellBounds.Y + 2, cellBounds.Width - 8, cellBounds.Height - 4);
            using (StringFormat format = new StringFormat(StringFormatFlags.NoWrap))
            {
                format.LineAlignment = StringAlignment.Center;
                format.Trimming = StringTrimming.EllipsisCharacter;
                if (installFailedText.Length > 0)
                {
                    using (Brush red = new SolidBrush(Color.Red))
                    {
                        graphics.DrawString(installFailedText, cellStyle.Font, red, inner, format);
                    }
                    return;
                }
                Rectangle bar = new Rectangle(inner.X, inner.Y + (inner.Height - 14) / 2, inner.Width, 14);
                using (Brush white = new SolidBrush(Color.White))
                using (Brush done = isWaiting ? new HatchBrush(HatchStyle.WideUpwardDiagonal, SystemColors.Highlight, Color.White) : (Brush)new SolidBrush(SystemColors.Highlight))
                using (Brush text = new SolidBrush(cellStyle.ForeColor))
                using (Pen frame = new Pen(SystemColors.ControlDark))
                {
                    graphics.FillRectangle(white, bar);
                    graphics.FillRectangle(done, bar.X, bar.Y, isWaiting ? bar.Width : bar.Width * percent / 100, bar.Height);
                    if (!isWaiting)
                    {
                        format.Alignment = StringAlignment.Center;
                        graphics.DrawString(percent + "%", cellStyle.Font, text, bar, format);
                    }
                    graphics.DrawRectangle(frame, bar.X, bar.Y, bar.Width - 1, bar.Height - 1);
                }
            }
        }
    }
}
