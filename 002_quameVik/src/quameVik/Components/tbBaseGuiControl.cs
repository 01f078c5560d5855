using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// Base of the drawn controls: paints itself double buffered, may have a transparent back
    /// colour, and follows the mouse to pick the look (frame) it draws.
    /// </summary>
    public class tbBaseGuiControl : Control
    {
        /// <summary>
        /// The back colour that lets the form's background image show through a control.
        /// </summary>
        public static readonly Color FormTransparentColor = Color.Transparent;

        internal readonly tbMouseState Mouse;

        public tbBaseGuiControl()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer
                | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            Mouse = new tbMouseState(this);
        }

        /// <summary>
        /// Stores a drawn property and repaints.
        /// </summary>
        protected void Change<T>(ref T field, T value)
        {
            field = value;
            OnLookChanged();
        }

        protected virtual void OnLookChanged()
        {
            Invalidate();
        }
    }

    /// <summary>
    /// Follows the mouse over a control: over it, pressed with the left button, or neither.
    /// </summary>
    internal sealed class tbMouseState
    {
        private readonly Control owner;
        private bool over;
        private bool pressed;

        internal tbMouseState(Control owner)
        {
            this.owner = owner;
            owner.MouseEnter += (s, e) => Set(true, pressed);
            owner.MouseLeave += (s, e) => Set(false, false);
            owner.MouseDown += (s, e) => { if (e.Button == MouseButtons.Left) Set(over, true); };
            owner.MouseUp += (s, e) => Set(over, false);
        }

        /// <summary>
        /// The frame to draw: tbDraw.Normal, Hover, Down or Disabled; a read-only control that is
        /// enabled keeps the normal frame.
        /// </summary>
        internal int Look(bool readOnly)
        {
            return !owner.Enabled ? tbDraw.Disabled : readOnly ? tbDraw.Normal : pressed ? tbDraw.Down : over ? tbDraw.Hover : tbDraw.Normal;
        }

        private void Set(bool over, bool pressed)
        {
            this.over = over;
            this.pressed = pressed;
            owner.Invalidate();
        }
    }

    /// <summary>
    /// Drawing shared by the tb controls: strips of state frames, per-state images, an icon beside
    /// a text, shadowed text and the badge number.
    /// </summary>
    internal static class tbDraw
    {
        internal const int Normal = 0;
        internal const int Hover = 1;
        internal const int Down = 2;
        internal const int Disabled = 3;

        private static ToolTip toolTip;

        private const ContentAlignment AnyCenter = ContentAlignment.TopCenter | ContentAlignment.MiddleCenter | ContentAlignment.BottomCenter;
        private const ContentAlignment AnyRight = ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight;
        private const ContentAlignment AnyMiddle = ContentAlignment.MiddleLeft | ContentAlignment.MiddleCenter | ContentAlignment.MiddleRight;
        private const ContentAlignment AnyBottom = ContentAlignment.BottomLeft | ContentAlignment.BottomCenter | ContentAlignment.BottomRight;

        /// <summary>
        /// The part of a strip that shows a look. A strip of TwoState shows its second frame when
        /// pressed; a look the strip has no frame for shows the first frame.
        /// </summary>
        internal static Rectangle Frame(Image strip, ImageState states, int look)
        {
            int count = (int)states + 1;
            int index = look < count ? look : (look == Down && count == 2 ? 1 : 0);
            int width = strip.Width / count;
            return new Rectangle(index * width, 0, width, strip.Height);
        }

        /// <summary>
        /// The image to draw for a look, with the part of it to draw in source: the image set for
        /// that look when there is one, else the look's frame of the strip; null when neither is set.
        /// </summary>
        internal static Image Pick(Image strip, ImageState states, Image leave, Image hover, Image down, int look, out Rectangle source)
        {
            Image single = look == Down ? down : look == Hover ? hover : look == Normal ? leave : null;
            if (single != null)
            {
                source = new Rectangle(Point.Empty, single.Size);
                return single;
            }
            source = strip == null ? Rectangle.Empty : Frame(strip, states, look);
            return strip;
        }

        internal static void DrawImage(Graphics g, Image image, Rectangle source, Rectangle target)
        {
            if (image != null && source.Width > 0 && target.Width > 0 && target.Height > 0)
            {
                g.DrawImage(image, target, source, GraphicsUnit.Pixel);
            }
        }

        /// <summary>
        /// Places a size inside bounds as the alignment says.
        /// </summary>
        internal static Rectangle Align(Rectangle bounds, Size size, ContentAlignment align)
        {
            int x = bounds.X;
            int y = bounds.Y;
            if ((align & AnyCenter) != 0) x += (bounds.Width - size.Width) / 2;
            else if ((align & AnyRight) != 0) x = bounds.Right - size.Width;
            if ((align & AnyMiddle) != 0) y += (bounds.Height - size.Height) / 2;
            else if ((align & AnyBottom) != 0) y = bounds.Bottom - size.Height;
            return new Rectangle(new Point(x, y), size);
        }

        /// <summary>
        /// Lays an icon and a text out in bounds, gap pixels apart. An icon aligned left or right
        /// stands at that side and the text takes the rest; a centred icon goes in front of the text,
        /// the two centred as one.
        /// </summary>
        internal static void Layout(Rectangle bounds, Size icon, Size text, ContentAlignment iconAlign, int gap, out Rectangle iconRect, out Rectangle textRect)
        {
            textRect = bounds;
            if (icon.IsEmpty)
            {
                iconRect = Rectangle.Empty;
                return;
            }
            if (text.IsEmpty)
            {
                iconRect = Align(bounds, icon, iconAlign);
                return;
            }
            if ((iconAlign & AnyCenter) != 0)
            {
                int left = bounds.X + Math.Max(0, (bounds.Width - icon.Width - gap - text.Width) / 2);
                iconRect = Align(new Rectangle(left, bounds.Y, icon.Width, bounds.Height), icon, iconAlign);
                textRect = new Rectangle(iconRect.Right + gap, bounds.Y, Math.Max(0, bounds.Right - iconRect.Right - gap), bounds.Height);
                return;
            }
            iconRect = Align(bounds, icon, iconAlign);
            if ((iconAlign & AnyRight) != 0)
            {
                textRect.Width = Math.Max(0, iconRect.X - gap - bounds.X);
            }
            else
            {
                textRect.X = iconRect.Right + gap;
                textRect.Width = Math.Max(0, bounds.Right - textRect.X);
            }
        }

        /// <summary>
        /// The width that shows padding, icon, gap and text in one line.
        /// </summary>
        internal static int FitWidth(Padding padding, Size icon, int gap, string text, Font font)
        {
            int textWidth = string.IsNullOrEmpty(text) ? 0 : TextRenderer.MeasureText(text, font).Width;
            return padding.Horizontal + icon.Width + (icon.Width > 0 && textWidth > 0 ? gap : 0) + textWidth;
        }

        internal static Size TextSize(string text, Font font)
        {
            return string.IsNullOrEmpty(text) ? Size.Empty : TextRenderer.MeasureText(text, font);
        }

        /// <summary>
        /// Draws one line of text, first in the shadow colour moved by the offset when a shadow is
        /// asked for.
        /// </summary>
        internal static void DrawText(Graphics g, string text, Font font, Rectangle bounds, Color color, ContentAlignment align, bool ellipsis, bool shadow, Color shadowColor, Point shadowOffset)
        {
            if (string.IsNullOrEmpty(text))
            {
                return;
            }
            TextFormatFlags flags = TextFormatFlags.SingleLine | TextFormatFlags.NoPrefix
                | ((align & AnyCenter) != 0 ? TextFormatFlags.HorizontalCenter : (align & AnyRight) != 0 ? TextFormatFlags.Right : TextFormatFlags.Left)
                | ((align & AnyMiddle) != 0 ? TextFormatFlags.VerticalCenter : (align & AnyBottom) != 0 ? TextFormatFlags.Bottom : TextFormatFlags.Top);
            if (ellipsis)
            {
                flags |= TextFormatFlags.EndEllipsis;
            }
            if (shadow)
            {
                Rectangle moved = bounds;
                moved.Offset(shadowOffset);
                TextRenderer.DrawText(g, text, font, moved, shadowColor, flags);
            }
            TextRenderer.DrawText(g, text, font, bounds, color, flags);
        }

        internal static string GetToolTip(Control control)
        {
            return toolTip == null ? string.Empty : toolTip.GetToolTip(control);
        }

        /// <summary>
        /// Shows a text when the mouse rests on the control; an empty text shows none.
        /// </summary>
        internal static void SetToolTip(Control control, string text)
        {
            text = text ?? string.Empty;
            if (text.Length > 0 || toolTip != null)
            {
                if (toolTip == null)
                {
                    toolTip = new ToolTip();
                }
                toolTip.SetToolTip(control, text);
            }
        }

        /// <summary>
        /// Draws a number above 0 in a red disc at the top right corner, moved by the offset.
        /// </summary>
        internal static void DrawBadge(Graphics g, Rectangle bounds, int number, Point offset, Font font)
        {
            if (number <= 0)
            {
                return;
            }
            string text = number > 99 ? "99+" : number.ToString();
            Size size = TextRenderer.MeasureText(text, font);
            int height = size.Height;
            Rectangle disc = new Rectangle(bounds.Right - Math.Max(height, size.Width) + offset.X, bounds.Y + offset.Y, Math.Max(height, size.Width), height);
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            g.FillEllipse(Brushes.Red, disc);
            TextRenderer.DrawText(g, text, font, disc, Color.White, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
        }
    }
}
