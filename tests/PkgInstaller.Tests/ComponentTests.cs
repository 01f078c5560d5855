using System.Drawing;
using System.Windows.Forms;
using quameVik.Components;
using Xunit;

public class ComponentTests
{
    private class Bar : tbControlBar
    {
        public void Press(int x)
        {
            OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, x, 5, 0));
        }
    }

    [Fact]
    public void GridRowsAreTbRowsAndProgressCellsDrawValueWaitingAndFailure()
    {
        using (tbDataGridView grid = new tbDataGridView())
        using (Form form = new Form())
        {
            grid.Size = new Size(200, 80);
            grid.RowHeadersVisible = false;
            grid.AllowUserToAddRows = false;
            grid.DefaultCellStyle.SelectionBackColor = Color.White;
            DataGridViewColumn column = new DataGridViewColumn(new tbDataGridViewProgressCell());
            column.Width = 200;
            grid.Columns.Add(column);
            form.Controls.Add(grid);
            grid.Rows.Insert(0, new object[] { -1 });
            Assert.IsType<tbDataGridViewRow>(grid.Rows[0]);

            tbDataGridViewProgressCell cell = (tbDataGridViewProgressCell)grid.Rows[0].Cells[0];
            Assert.Equal(-1, cell.Value);
            Assert.Equal(0, CountPixels(grid, IsHighlight));
            cell.Value = 150;
            Assert.Equal(100, cell.Value);
            cell.Value = 50;
            int half = CountPixels(grid, IsHighlight);
            cell.Value = -7;
            Assert.Equal(-1, cell.Value);
            cell.Value = 100;
            Assert.InRange(CountPixels(grid, IsHighlight), half * 3 / 2, half * 5 / 2);

            cell.tbIsWaiting = true;
            Assert.InRange(CountPixels(grid, IsHighlight), 1, half * 3 / 2);
            cell.tbInstallFailedText = "failed";
            Assert.Equal(0, CountPixels(grid, IsHighlight));
            Assert.True(CountPixels(grid, c => c.R > 200 && c.G < 80 && c.B < 80) > 0);
        }
    }

    [Fact]
    public void ControlBarKeepsValuesInRangeAndDragsOnlyWhenAllowed()
    {
        using (Bar bar = new Bar())
        {
            bar.Size = new Size(200, 10);
            bar.tbPlayValue = 150;
            Assert.Equal(100, bar.tbPlayValue);
            bar.tbPlayMax = 40;
            Assert.Equal(40, bar.tbPlayValue);
            bar.tbDownValue = -3;
            Assert.Equal(0, bar.tbDownValue);

            bar.tbPlayMax = 100;
            bar.Press(50);
            Assert.Equal(40, bar.tbPlayValue);
            bar.tbCanDragValue = true;
            bar.Press(50);
            Assert.Equal(25, bar.tbPlayValue);
            bar.Press(500);
            Assert.Equal(100, bar.tbPlayValue);
        }
    }

    [Fact]
    public void ButtonSizesToItsBackgroundFrameAndReadOnlyRaisesNoClick()
    {
        using (tbButton button = new tbButton())
        {
            int clicks = 0;
            button.Click += (s, e) => clicks++;
            button.tbAutoSize = true;
            button.tbBackgroundImageState = ImageState.ThreeState;
            button.tbBackgroundImage = new Bitmap(72, 24);
            Assert.Equal(new Size(24, 24), button.Size);

            InvokeClick(button);
            button.tbReadOnly = true;
            InvokeClick(button);
            Assert.Equal(1, clicks);
        }
    }

    [Fact]
    public void CheckingARadioButtonUnchecksTheOthersOfItsParent()
    {
        using (Panel panel = new Panel())
        {
            tbRadioButton sdCard = new tbRadioButton();
            tbRadioButton system = new tbRadioButton();
            panel.Controls.Add(sdCard);
            panel.Controls.Add(system);
            sdCard.Checked = true;
            InvokeClick(system);
            Assert.True(system.Checked);
            Assert.False(sdCard.Checked);
            InvokeClick(system);
            Assert.True(system.Checked);
        }
    }

    private static void InvokeClick(Control control)
    {
        typeof(Control).GetMethod("OnClick", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
            .Invoke(control, new object[] { System.EventArgs.Empty });
    }

    private static bool IsHighlight(Color c)
    {
        return c.ToArgb() == SystemColors.Highlight.ToArgb();
    }

    private static int CountPixels(Control control, System.Func<Color, bool> match)
    {
        using (Bitmap bitmap = new Bitmap(control.Width, control.Height))
        {
            control.DrawToBitmap(bitmap, new Rectangle(Point.Empty, control.Size));
            int count = 0;
            for (int x = 0; x < bitmap.Width; x++)
            {
                for (int y = 0; y < bitmap.Height; y++)
                {
                    if (match(bitmap.GetPixel(x, y)))
                    {
                        count++;
                    }
                }
            }
            return count;
        }
    }
}
