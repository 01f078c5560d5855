using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A drawn button: a background image and an icon, each a strip of look frames or one image per
    /// look, a text in a colour per look, and an optional badge number, "more" arrow and tooltip.
    /// A read-only button keeps its normal look and raises no Click.
    /// </summary>
    public class tbButton : tbBaseGuiControl
    {
        private Image backgroundImage;
        private ImageState backgroundImageState;
        private Image imageMouseLeave;
        private Image imageMouseHover;
        private Image imageMouseDown;
        private Image iconImage;
        private ImageState iconImageState;
        private Image iconMouseLeave;
        private Image iconMouseHover;
        private Image iconMouseDown;
        private Image iconReadOnly;
        private ContentAlignment iconImageAlign = ContentAlignment.MiddleLeft;
        private int iconPlaceText = tbIconPlace.Right;
        private ContentAlignment textAlign = ContentAlignment.MiddleCenter;
        private Color textColorHover = Color.Black;
        private Color textColorDown = Color.Black;
        private Color textColorDisable = Color.Gray;
        private int textMouseDownPlace;
        private bool endEllipsis;
        private bool shadow;
        private Color shadowColor = Color.Gray;
        private Point shadowOffset = new Point(1, 1);
        private int badgeNumber;
        private Point badgeNumberOffset;
        private bool iconMore;
        private bool readOnly;
        private bool autoSize;
        private bool autoSizeEx;
        private bool showToolTipOnButton;
        private Color toolTipColor = Color.Gray;
        private Font toolTipFont;
        private ContentAlignment toolTipTextAlign = ContentAlignment.MiddleCenter;

        public tbButton()
        {
            ForeColor = Color.Black;
            BackColor = Color.Transparent;
        }

        protected override Size DefaultSize
        {
            get { return new Size(75, 23); }
        }

        public bool Selectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }

        public Form BindingForm { get; set; }
        public string tbSplit { get; set; }
        public bool tbAdriftIconWhenHover { get; set; }
        public bool tbIconHoldPlace { get; set; }
        public bool tbShowNew { get; set; }
        public bool tbReadOnlyText { get; set; }

        public string tbText
        {
            get { return Text; }
            set { Text = value; }
        }

        public Color tbTextColor
        {
            get { return ForeColor; }
            set { ForeColor = value; }
        }

        public Color tbTextColorHover { get { return textColorHover; } set { Change(ref textColorHover, value); } }
        public Color tbTextColorDown { get { return textColorDown; } set { Change(ref textColorDown, value); } }
        public Color tbTextColorDisable { get { return textColorDisable; } set { Change(ref textColorDisable, value); } }
        public ContentAlignment tbTextAlign { get { return textAlign; } set { Change(ref textAlign, value); } }
        public int tbTextMouseDownPlace { get { return textMouseDownPlace; } set { Change(ref textMouseDownPlace, value); } }
        public bool tbEndEllipsis { get { return endEllipsis; } set { Change(ref endEllipsis, value); } }
        public bool tbShadow { get { return shadow; } set { Change(ref shadow, value); } }
        public Color tbShadowColor { get { return shadowColor; } set { Change(ref shadowColor, value); } }
        public Point tbShadowOffset { get { return shadowOffset; } set { Change(ref shadowOffset, value); } }
        public Image tbBackgroundImage { get { return backgroundImage; } set { Change(ref backgroundImage, value); } }
        public ImageState tbBackgroundImageState { get { return backgroundImageState; } set { Change(ref backgroundImageState, value); } }
        public Image tbImageMouseLeave { get { return imageMouseLeave; } set { Change(ref imageMouseLeave, value); } }
        public Image tbImageMouseHover { get { return imageMouseHover; } set { Change(ref imageMouseHover, value); } }
        public Image tbImageMouseDown { get { return imageMouseDown; } set { Change(ref imageMouseDown, value); } }
        public Image tbIconImage { get { return iconImage; } set { Change(ref iconImage, value); } }
        public ImageState tbIconImageState { get { return iconImageState; } set { Change(ref iconImageState, value); } }
        public Image tbIconMouseLeave { get { return iconMouseLeave; } set { Change(ref iconMouseLeave, value); } }
        public Image tbIconMouseHover { get { return iconMouseHover; } set { Change(ref iconMouseHover, value); } }
        public Image tbIconMouseDown { get { return iconMouseDown; } set { Change(ref iconMouseDown, value); } }
        public Image tbIconReadOnly { get { return iconReadOnly; } set { Change(ref iconReadOnly, value); } }
        public ContentAlignment tbIconImageAlign { get { return iconImageAlign; } set { Change(ref iconImageAlign, value); } }
        public int tbIconPlaceText { get { return iconPlaceText; } set { Change(ref iconPlaceText, value); } }
        public bool tbIconMore { get { return iconMore; } set { Change(ref iconMore, value); } }
        public int tbBadgeNumber { get { return badgeNumber; } set { Change(ref badgeNumber, value); } }
        public Point tbBadgeNumberOffset { get { return badgeNumberOffset; } set { Change(ref badgeNumberOffset, value); } }
        public bool tbReadOnly { get { return readOnly; } set { Change(ref readOnly, value); } }
        public bool tbShowToolTipOnButton { get { return showToolTipOnButton; } set { Change(ref showToolTipOnButton, value); } }
        public Color tbToolTipColor { get { return toolTipColor; } set { Change(ref toolTipColor, value); } }
        public Font tbToolTipFont { get { return toolTipFont; } set { Change(ref toolTipFont, value); } }
        public ContentAlignment tbToolTipTextAlign { get { return toolTipTextAlign; } set { Change(ref toolTipTextAlign, value); } }

        /// <summary>
        /// Takes the size of one frame of the background image.
        /// </summary>
        public bool tbAutoSize { get { return autoSize; } set { Change(ref autoSize, value); } }

        /// <summary>
        /// Takes the width that shows the icon and the whole text.
        /// </summary>
        public bool tbAutoSizeEx { get { return autoSizeEx; } set { Change(ref autoSizeEx, value); } }

        /// <summary>
        /// The text shown when the mouse rests on the button.
        /// </summary>
        public string tbToolTip
        {
            get { return tbDraw.GetToolTip(this); }
            set
            {
                tbDraw.SetToolTip(this, value);
                Invalidate();
            }
        }

        private int Look
        {
            get { return Mouse.Look(readOnly); }
        }

        protected override void OnLookChanged()
        {
            if (autoSize && backgroundImage != null)
            {
                Size = tbDraw.Frame(backgroundImage, backgroundImageState, tbDraw.Normal).Size;
            }
            else if (autoSizeEx)
            {
                Rectangle iconSource;
                Width = tbDraw.FitWidth(Padding, CurrentIcon(out iconSource) == null ? Size.Empty : iconSource.Size, iconPlaceText, Text, Font) + (iconMore ? MoreArrowWidth : 0);
            }
            base.OnLookChanged();
        }

        protected override void OnTextChanged(System.EventArgs e)
        {
            base.OnTextChanged(e);
            OnLookChanged();
        }

        protected override void OnFontChanged(System.EventArgs e)
        {
            base.OnFontChanged(e);
            OnLookChanged();
        }

        protected override void OnClick(System.EventArgs e)
        {
            if (!readOnly)
            {
                base.OnClick(e);
            }
        }

        private const int MoreArrowWidth = 10;

        private Image CurrentIcon(out Rectangle source)
        {
            if (readOnly && iconReadOnly != null)
            {
                source = new Rectangle(Point.Empty, iconReadOnly.Size);
                return iconReadOnly;
            }
            return tbDraw.Pick(iconImage, iconImageState, iconMouseLeave, iconMouseHover, iconMouseDown, Look, out source);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            int look = Look;
            Rectangle source;
            Image background = tbDraw.Pick(backgroundImage, backgroundImageState, imageMouseLeave, imageMouseHover, imageMouseDown, look, out source);
            tbDraw.DrawImage(g, background, source, ClientRectangle);

            Rectangle content = new Rectangle(Padding.Left, Padding.Top, Width - Padding.Horizontal - (iconMore ? MoreArrowWidth : 0), Height - Padding.Vertical);
            Image icon = CurrentIcon(out source);
            Rectangle iconRect;
            Rectangle textRect;
            tbDraw.Layout(content, icon == null ? Size.Empty : source.Size, tbDraw.TextSize(Text, Font), iconImageAlign, iconPlaceText, out iconRect, out textRect);
            tbDraw.DrawImage(g, icon, source, iconRect);
            if (look == tbDraw.Down)
            {
                textRect.Offset(textMouseDownPlace, textMouseDownPlace);
            }
            Color color = look == tbDraw.Disabled ? textColorDisable : look == tbDraw.Down ? textColorDown : look == tbDraw.Hover ? textColorHover : ForeColor;
            tbDraw.DrawText(g, Text, Font, textRect, color, textAlign, endEllipsis, shadow, shadowColor, shadowOffset);
            if (showToolTipOnButton)
            {
                tbDraw.DrawText(g, tbToolTip, toolTipFont ?? Font, content, toolTipColor, toolTipTextAlign, true, false, shadowColor, shadowOffset);
            }
            if (iconMore)
            {
                int x = Width - Padding.Right - MoreArrowWidth + 2;
                int y = Height / 2 - 2;
                using (Brush brush = new SolidBrush(color))
                {
                    g.FillPolygon(brush, new[] { new Point(x, y), new Point(x + 7, y), new Point(x + 3, y + 4) });
                }
            }
            tbDraw.DrawBadge(g, ClientRectangle, badgeNumber, badgeNumberOffset, Font);
        }
    }
}
