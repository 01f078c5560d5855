using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A panel with a background image laid out by SizeMode and an optional watermark image.
    /// </summary>
    public class tbPanel : Panel
    {
        public enum tbSizeMode
        {
            StretchImage
        }

        private tbSizeMode sizeMode;
        private Image watermark;
        private bool showWatermark;
        private ContentAlignment watermarkAlignment = ContentAlignment.TopLeft;
        private Point watermarkLocation;

        public tbPanel()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            SizeMode = tbSizeMode.StretchImage;
        }

        public string tbSplit { get; set; }

        public tbSizeMode SizeMode
        {
            get { return sizeMode; }
            set
            {
                sizeMode = value;
                BackgroundImageLayout = ImageLayout.Stretch;
            }
        }

        public Image tbBackgroundImage
        {
            get { return BackgroundImage; }
            set { BackgroundImage = value; }
        }

        public Image tbWatermark { get { return watermark; } set { watermark = value; Invalidate(); } }
        public bool tbShowWatermark { get { return showWatermark; } set { showWatermark = value; Invalidate(); } }
        public ContentAlignment tbWatermarkAlignment { get { return watermarkAlignment; } set { watermarkAlignment = value; Invalidate(); } }

        /// <summary>
        /// Moves the watermark from the place its alignment gives it.
        /// </summary>
        public Point tbWatermarkLocation { get { return watermarkLocation; } set { watermarkLocation = value; Invalidate(); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (showWatermark && watermark != null)
            {
                Rectangle place = tbDraw.Align(ClientRectangle, watermark.Size, watermarkAlignment);
                place.Offset(watermarkLocation);
                e.Graphics.DrawImage(watermark, place);
            }
        }
    }
}
