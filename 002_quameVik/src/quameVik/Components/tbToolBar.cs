using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A bar that shows its tool buttons in a row, in the order they are added.
    /// </summary>
    public class tbToolBar : FlowLayoutPanel
    {
        public tbToolBar()
        {
            WrapContents = false;
            ToolButtons = new ButtonCollection(this);
        }

        public Collection<tbToolBarButton> ToolButtons { get; private set; }

        private sealed class ButtonCollection : Collection<tbToolBarButton>
        {
            private readonly tbToolBar owner;

            internal ButtonCollection(tbToolBar owner)
            {
                this.owner = owner;
            }

            protected override void InsertItem(int index, tbToolBarButton item)
            {
                base.InsertItem(index, item);
                owner.Controls.Add(item);
                owner.Controls.SetChildIndex(item, index);
            }
        }
    }

    /// <summary>
    /// A button of a tbToolBar. It takes the size of its background frame, or the width of its
    /// icon and text when it has no background; it may carry a value (tbTag) and draw a border.
    /// </summary>
    public class tbToolBarButton : tbButton
    {
        private bool borderDisplay;

        public tbToolBarButton()
        {
            tbAutoSize = true;
            tbAutoSizeEx = true;
        }

        public object tbTag { get; set; }

        public bool ReadOnly
        {
            get { return tbReadOnly; }
            set { tbReadOnly = value; }
        }

        public bool tbBorderDisplay { get { return borderDisplay; } set { Change(ref borderDisplay, value); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (borderDisplay)
            {
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid);
            }
        }
    }
}
