using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    /// <summary>
    /// A window without the system frame: it draws its background image over the whole window,
    /// its title at tbTitleLocation when tbShowTitleOnForm, rounds its corners by the fillet radius,
    /// and moves when dragged by its background.
    /// </summary>
    public class tbBaseGuiForm : tbBaseForm
    {
        private Image guiBackground;
        private bool showTitleOnForm;
        private Point titleLocation = new Point(4, 6);
        private int filletRadius;
        private Point dragStart;

        public tbBaseGuiForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw, true);
            Language = new LanguageInterface();
        }

        public LanguageInterface Language { get; set; }
        public string tbSplit { get; set; }
        public bool tbGuiFormShow { get; set; }
        public bool tbShowWatermark { get; set; }
        public bool tbAutoSetFormSize { get; set; }
        public FunctionKey FunctionMappingKey { get; set; }

        public Image tbGuiBackground { get { return guiBackground; } set { guiBackground = value; Invalidate(); } }
        public bool tbShowTitleOnForm { get { return showTitleOnForm; } set { showTitleOnForm = value; Invalidate(); } }
        public Point tbTitleLocation { get { return titleLocation; } set { titleLocation = value; Invalidate(); } }

        /// <summary>
        /// The radius in pixels of the window's rounded corners; 0 leaves them square.
        /// </summary>
        public int tbFilletRadius
        {
            get { return filletRadius; }
            set
            {
                filletRadius = value;
                UpdateRegion();
            }
        }

        private void UpdateRegion()
        {
            if (filletRadius <= 0 || Width <= 0 || Height <= 0)
            {
                Region = null;
                return;
            }
            int d = filletRadius * 2;
            using (GraphicsPath path = new GraphicsPath())
            {
                path.AddArc(0, 0, d, d, 180, 90);
                path.AddArc(Width - d, 0, d, d, 270, 90);
                path.AddArc(Width - d, Height - d, d, d, 0, 90);
                path.AddArc(0, Height - d, d, d, 90, 90);
                path.CloseFigure();
                Region = new Region(path);
            }
        }

        protected override void OnSizeChanged(System.EventArgs e)
        {
            base.OnSizeChanged(e);
            UpdateRegion();
        }

        protected override void OnTextChanged(System.EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
            if (guiBackground != null)
            {
                e.Graphics.DrawImage(guiBackground, ClientRectangle);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (showTitleOnForm)
            {
                TextRenderer.DrawText(e.Graphics, Text, Font, titleLocation, ForeColor, TextFormatFlags.NoPrefix);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            dragStart = e.Location;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (e.Button == MouseButtons.Left && WindowState == FormWindowState.Normal)
            {
                Location = new Point(Location.X + e.X - dragStart.X, Location.Y + e.Y - dragStart.Y);
            }
        }
    }
}
