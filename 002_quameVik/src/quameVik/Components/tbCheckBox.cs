using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A check box drawn from images: an icon per check state (a strip of look frames or one image
    /// per look) and a background per check state, the text beside the icon, in ForeColor_Checked
    /// while checked. Without any of these images it looks like a plain check box. A read-only box
    /// keeps its state and raises no Click.
    /// </summary>
    public class tbCheckBox : CheckBox
    {
        private readonly tbMouseState mouse;
        private Color foreColorChecked = SystemColors.ControlText;
        private Image iconChecked;
        private ImageState iconCheckedState;
        private Image iconCheckedMouseLeave;
        private Image iconCheckedMouseHover;
        private Image iconCheckedMouseDown;
        private Image iconUnChecked;
        private ImageState iconUnCheckedState;
        private Image iconUnCheckedMouseLeave;
        private Image iconUnCheckedMouseHover;
        private Image iconUnCheckedMouseDown;
        private Image iconIndeterminate;
        private ImageState iconIndeterminateState;
        private Image iconIndeterminateMouseLeave;
        private Image iconIndeterminateMouseHover;
        private Image iconIndeterminateMouseDown;
        private Image imageBackground;
        private ImageState imageBackgroundState;
        private Image imageCheckedMouseLeave;
        private Image imageCheckedMouseHover;
        private Image imageCheckedMouseDown;
        private Image imageUnCheckedMouseLeave;
        private Image imageUnCheckedMouseHover;
        private Image imageUnCheckedMouseDown;
        private ContentAlignment iconImageAlign = ContentAlignment.MiddleLeft;
        private int iconPlaceText = tbIconPlace.Left;
        private bool shadow;
        private Color shadowColor = Color.Gray;
        private Point shadowOffset = new Point(1, 1);
        private bool autoSizeEx;
        private bool readOnly;

        public tbCheckBox()
        {
            mouse = new tbMouseState(this);
        }

        public string tbSplit { get; set; }
        public bool tbAdriftIconWhenHover { get; set; }
        public bool tbIconHoldPlace { get; set; }

        public bool tbAutoSize
        {
            get { return AutoSize; }
            set { AutoSize = value; }
        }

        public Color ForeColor_Checked { get { return foreColorChecked; } set { Change(ref foreColorChecked, value); } }
        public Image tbIconChecked { get { return iconChecked; } set { Change(ref iconChecked, value); } }
        public ImageState tbIconCheckedState { get { return iconCheckedState; } set { Change(ref iconCheckedState, value); } }
        public Image tbIconCheckedMouseLeave { get { return iconCheckedMouseLeave; } set { Change(ref iconCheckedMouseLeave, value); } }
        public Image tbIconCheckedMouseHover { get { return iconCheckedMouseHover; } set { Change(ref iconCheckedMouseHover, value); } }
        public Image tbIconCheckedMouseDown { get { return iconCheckedMouseDown; } set { Change(ref iconCheckedMouseDown, value); } }
        public Image tbIconUnChecked { get { return iconUnChecked; } set { Change(ref iconUnChecked, value); } }
        public ImageState tbIconUnCheckedState { get { return iconUnCheckedState; } set { Change(ref iconUnCheckedState, value); } }
        public Image tbIconUnCheckedMouseLeave { get { return iconUnCheckedMouseLeave; } set { Change(ref iconUnCheckedMouseLeave, value); } }
        public Image tbIconUnCheckedMouseHover { get { return iconUnCheckedMouseHover; } set { Change(ref iconUnCheckedMouseHover, value); } }
        public Image tbIconUnCheckedMouseDown { get { return iconUnCheckedMouseDown; } set { Change(ref iconUnCheckedMouseDown, value); } }
        public Image tbIconIndeterminate { get { return iconIndeterminate; } set { Change(ref iconIndeterminate, value); } }
        public ImageState tbIconIndeterminateState { get { return iconIndeterminateState; } set { Change(ref iconIndeterminateState, value); } }
        public Image tbIconIndeterminateMouseLeave { get { return iconIndeterminateMouseLeave; } set { Change(ref iconIndeterminateMouseLeave, value); } }
        public Image tbIconIndeterminateMouseHover { get { return iconIndeterminateMouseHover; } set { Change(ref iconIndeterminateMouseHover, value); } }
        public Image tbIconIndeterminateMouseDown { get { return iconIndeterminateMouseDown; } set { Change(ref iconIndeterminateMouseDown, value); } }
        public Image tbImageBackground { get { return imageBackground; } set { Change(ref imageBackground, value); } }
        public ImageState tbImageBackgroundState { get { return imageBackgroundState; } set { Change(ref imageBackgroundState, value); } }
        public Image tbImageCheckedMouseLeave { get { return imageCheckedMouseLeave; } set { Change(ref imageCheckedMouseLeave, value); } }
        public Image tbImageCheckedMouseHover { get { return imageCheckedMouseHover; } set { Change(ref imageCheckedMouseHover, value); } }
        public Image tbImageCheckedMouseDown { get { return imageCheckedMouseDown; } set { Change(ref imageCheckedMouseDown, value); } }
        public Image tbImageUnCheckedMouseLeave { get { return imageUnCheckedMouseLeave; } set { Change(ref imageUnCheckedMouseLeave, value); } }
        public Image tbImageUnCheckedMouseHover { get { return imageUnCheckedMouseHover; } set { Change(ref imageUnCheckedMouseHover, value); } }
        public Image tbImageUnCheckedMouseDown { get { return imageUnCheckedMouseDown; } set { Change(ref imageUnCheckedMouseDown, value); } }
        public ContentAlignment tbIconImageAlign { get { return iconImageAlign; } set { Change(ref iconImageAlign, value); } }
        public int tbIconPlaceText { get { return iconPlaceText; } set { Change(ref iconPlaceText, value); } }
        public bool tbShadow { get { return shadow; } set { Change(ref shadow, value); } }
        public Color tbShadowColor { get { return shadowColor; } set { Change(ref shadowColor, value); } }
        public Point tbShadowOffset { get { return shadowOffset; } set { Change(ref shadowOffset, value); } }
        public bool tbReadOnly { get { return readOnly; } set { Change(ref readOnly, value); } }

        /// <summary>
        /// Takes the width that shows the icon and the whole text.
        /// </summary>
        public bool tbAutoSizeEx { get { return autoSizeEx; } set { Change(ref autoSizeEx, value); } }

        public string tbToolTip
        {
            get { return tbDraw.GetToolTip(this); }
            set { tbDraw.SetToolTip(this, value); }
        }

        protected void Change<T>(ref T field, T value)
        {
            field = value;
            Refit();
        }

        private void Refit()
        {
            if (autoSizeEx)
            {
                Rectangle source;
                Image icon = GetIcon(tbDraw.Normal, out source);
                Width = tbDraw.FitWidth(Padding, icon == null ? Size.Empty : source.Size, iconPlaceText, Text, Font);
            }
            Invalidate();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Refit();
        }

        protected override void OnClick(EventArgs e)
        {
            if (!readOnly)
            {
                base.OnClick(e);
            }
        }

        /// <summary>
        /// The icon for the check state in a look, with the part of it to draw in source.
        /// </summary>
        protected virtual Image GetIcon(int look, out Rectangle source)
        {
            switch (CheckState)
            {
                case CheckState.Checked:
                    return tbDraw.Pick(iconChecked, iconCheckedState, iconCheckedMouseLeave, iconCheckedMouseHover, iconCheckedMouseDown, look, out source);
                case CheckState.Indeterminate:
                    return tbDraw.Pick(iconIndeterminate, iconIndeterminateState, iconIndeterminateMouseLeave, iconIndeterminateMouseHover, iconIndeterminateMouseDown, look, out source);
                default:
                    return tbDraw.Pick(iconUnChecked, iconUnCheckedState, iconUnCheckedMouseLeave, iconUnCheckedMouseHover, iconUnCheckedMouseDown, look, out source);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            int look = mouse.Look(readOnly);
            Rectangle backSource;
            Image background = Checked
                ? tbDraw.Pick(imageBackground, imageBackgroundState, imageCheckedMouseLeave, imageCheckedMouseHover, imageCheckedMouseDown, look, out backSource)
                : tbDraw.Pick(imageBackground, imageBackgroundState, imageUnCheckedMouseLeave, imageUnCheckedMouseHover, imageUnCheckedMouseDown, look, out backSource);
            Rectangle source;
            Image icon = GetIcon(look, out source);
            if (background == null && icon == null)
            {
                base.OnPaint(e);
                return;
            }
            tbDraw.DrawImage(e.Graphics, background, backSource, ClientRectangle);
            Rectangle content = new Rectangle(Padding.Left, Padding.Top, Width - Padding.Horizontal, Height - Padding.Vertical);
            Rectangle iconRect;
            Rectangle textRect;
            tbDraw.Layout(content, icon == null ? Size.Empty : source.Size, tbDraw.TextSize(Text, Font), iconImageAlign, iconPlaceText, out iconRect, out textRect);
            tbDraw.DrawImage(e.Graphics, icon, source, iconRect);
            Color color = !Enabled ? SystemColors.GrayText : Checked ? foreColorChecked : ForeColor;
            tbDraw.DrawText(e.Graphics, Text, Font, textRect, color, TextAlign, false, shadow, shadowColor, shadowOffset);
            PaintExtras(e.Graphics);
        }

        protected virtual void PaintExtras(Graphics g)
        {
        }
    }

    /// <summary>
    /// A tbCheckBox that behaves as a radio button: a click checks it, and checking it unchecks the
    /// other tbRadioButtons of its parent. It can show a read-only icon, an icon when no check
    /// icon is set, a "more" image and a badge number.
    /// </summary>
    public class tbRadioButton : tbCheckBox
    {
        private Image iconImage;
        private ImageState iconImageState;
        private Image iconReadOnly;
        private bool iconMore;
        private Image iconMoreImage;
        private int badgeNumber;
        private Point badgeNumberOffset;

        public tbRadioButton()
        {
            AutoCheck = false;
        }

        public object tbTag { get; set; }
        public bool tbShowNew { get; set; }

        public Image tbIconImage { get { return iconImage; } set { Change(ref iconImage, value); } }
        public ImageState tbIconImageState { get { return iconImageState; } set { Change(ref iconImageState, value); } }
        public Image tbIconReadOnly { get { return iconReadOnly; } set { Change(ref iconReadOnly, value); } }
        public bool tbIconMore { get { return iconMore; } set { Change(ref iconMore, value); } }
        public Image tbIconMoreImage { get { return iconMoreImage; } set { Change(ref iconMoreImage, value); } }
        public int tbBadgeNumber { get { return badgeNumber; } set { Change(ref badgeNumber, value); } }
        public Point tbBadgeNumberOffset { get { return badgeNumberOffset; } set { Change(ref badgeNumberOffset, value); } }

        protected override void OnClick(EventArgs e)
        {
            if (!tbReadOnly)
            {
                Checked = true;
            }
            base.OnClick(e);
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            if (Checked && Parent != null)
            {
                foreach (Control control in Parent.Controls)
                {
                    tbRadioButton other = control as tbRadioButton;
                    if (other != null && other != this)
                    {
                        other.Checked = false;
                    }
                }
            }
            base.OnCheckedChanged(e);
        }

        protected override Image GetIcon(int look, out Rectangle source)
        {
            if (tbReadOnly && iconReadOnly != null)
            {
                source = new Rectangle(Point.Empty, iconReadOnly.Size);
                return iconReadOnly;
            }
            Image icon = base.GetIcon(look, out source);
            return icon ?? tbDraw.Pick(iconImage, iconImageState, null, null, null, look, out source);
        }

        protected override void PaintExtras(Graphics g)
        {
            if (iconMore && iconMoreImage != null)
            {
                g.DrawImage(iconMoreImage, tbDraw.Align(ClientRectangle, iconMoreImage.Size, ContentAlignment.MiddleRight));
            }
            tbDraw.DrawBadge(g, ClientRectangle, badgeNumber, badgeNumberOffset, Font);
        }
    }
}
