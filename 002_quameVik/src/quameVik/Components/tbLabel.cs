using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A label that may show an icon beside its text (unless tbHideImage) and draw its text with
    /// a shadow.
    /// </summary>
    public class tbLabel : Label
    {
        private Image iconImage;
        private ContentAlignment iconImageAlign = ContentAlignment.MiddleLeft;
        private int iconPlaceText = 5;
        private bool hideImage;
        private bool shadow;
        private Color shadowColor = Color.Gray;
        private Point shadowOffset = new Point(1, 1);

        public bool tbAdriftWhenHover { get; set; }
        public bool tbShowScrolling { get; set; }

        public bool tbAutoSize
        {
            get { return AutoSize; }
            set { AutoSize = value; }
        }

        public bool tbAutoEllipsis
        {
            get { return AutoEllipsis; }
            set { AutoEllipsis = value; }
        }

        public Image tbIconImage { get { return iconImage; } set { iconImage = value; Invalidate(); } }
        public ContentAlignment tbIconImageAlign { get { return iconImageAlign; } set { iconImageAlign = value; Invalidate(); } }
        public int tbIconPlaceText { get { return iconPlaceText; } set { iconPlaceText = value; Invalidate(); } }
        public bool tbHideImage { get { return hideImage; } set { hideImage = value; Invalidate(); } }
        public bool tbShadow { get { return shadow; } set { shadow = value; Invalidate(); } }
        public Color tbShadowColor { get { return shadowColor; } set { shadowColor = value; Invalidate(); } }
        public Point tbShadowOffset { get { return shadowOffset; } set { shadowOffset = value; Invalidate(); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            bool showIcon = iconImage != null && !hideImage;
            if (!showIcon && !shadow)
            {
                base.OnPaint(e);
                return;
            }
            Rectangle content = new Rectangle(Padding.Left, Padding.Top, Width - Padding.Horizontal, Height - Padding.Vertical);
            Rectangle iconRect;
            Rectangle textRect;
            tbDraw.Layout(content, showIcon ? iconImage.Size : Size.Empty, tbDraw.TextSize(Text, Font), iconImageAlign, iconPlaceText, out iconRect, out textRect);
            if (showIcon)
            {
                e.Graphics.DrawImage(iconImage, iconRect);
            }
            tbDraw.DrawText(e.Graphics, Text, Font, textRect, Enabled ? ForeColor : SystemColors.GrayText, TextAlign, AutoEllipsis, shadow, shadowColor, shadowOffset);
        }
    }
}
