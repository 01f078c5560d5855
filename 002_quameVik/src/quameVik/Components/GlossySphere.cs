using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace quameVik.Components
{
    public static class GlossySphere
    {
        /// <summary>
        /// Gives a control a shaded ball in a colour, with a light gloss at its top, as its
        /// background image (the largest circle its client area holds).
        /// </summary>
        public static void DrawSphere(Control control, Color color)
        {
            int diameter = Math.Min(control.ClientSize.Width, control.ClientSize.Height) - 1;
            if (diameter <= 0)
            {
                return;
            }
            Bitmap image = new Bitmap(control.ClientSize.Width, control.ClientSize.Height);
            Rectangle ball = new Rectangle((image.Width - diameter) / 2, (image.Height - diameter) / 2, diameter, diameter);
            using (Graphics g = Graphics.FromImage(image))
            using (GraphicsPath path = new GraphicsPath())
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                path.AddEllipse(ball);
                using (PathGradientBrush shade = new PathGradientBrush(path))
                {
                    shade.CenterPoint = new PointF(ball.X + diameter * 0.4f, ball.Y + diameter * 0.35f);
                    shade.CenterColor = ControlPaint.Light(color);
                    shade.SurroundColors = new[] { ControlPaint.Dark(color) };
                    g.FillPath(shade, path);
                }
                Rectangle gloss = new Rectangle(ball.X + diameter / 5, ball.Y + diameter / 12, diameter * 3 / 5, diameter * 2 / 5);
                using (LinearGradientBrush light = new LinearGradientBrush(gloss, Color.FromArgb(200, Color.White), Color.FromArgb(0, Color.White), LinearGradientMode.Vertical))
                {
                    g.FillEllipse(light, gloss);
                }
            }
            control.BackgroundImageLayout = ImageLayout.None;
            control.BackgroundImage = image;
        }
    }
}
