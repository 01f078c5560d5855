using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A progress and seek bar: the downloaded part and the played part of a range drawn over the
    /// background, a dot at the played position, the played percent as text. Each value stays in
    /// its range. With tbCanDragValue the mouse sets the played value; while tbIsWaiting a block
    /// runs along the bar instead.
    /// </summary>
    public class tbControlBar : tbBaseGuiControl
    {
        public enum tbBarDirection
        {
            Horizontal
        }

        private Image backgroundImage;
        private Image playImage;
        private Image downloadImage;
        private Image dotImage;
        private ImageState dotImageState;
        private Image dotMouseLeave;
        private Image dotMouseHover;
        private Image dotMouseDown;
        private bool showDot;
        private bool showText;
        private int playMin;
        private int playMax = 100;
        private int playValue;
        private int downMin;
        private int downMax = 100;
        private int downValue;
        private Timer waitingTimer;
        private int waitingOffset;

        public tbBarDirection tbDirection { get; set; }
        public string tbSplit { get; set; }
        public bool tbCanDragValue { get; set; }

        public Image tbBackgroundImage { get { return backgroundImage; } set { Change(ref backgroundImage, value); } }
        public Image tbPlayImage { get { return playImage; } set { Change(ref playImage, value); } }
        public Image tbDownloadImage { get { return downloadImage; } set { Change(ref downloadImage, value); } }
        public Image tbDotImage { get { return dotImage; } set { Change(ref dotImage, value); } }
        public ImageState tbDotImageState { get { return dotImageState; } set { Change(ref dotImageState, value); } }
        public Image tbDotMouseLeave { get { return dotMouseLeave; } set { Change(ref dotMouseLeave, value); } }
        public Image tbDotMouseHover { get { return dotMouseHover; } set { Change(ref dotMouseHover, value); } }
        public Image tbDotMouseDown { get { return dotMouseDown; } set { Change(ref dotMouseDown, value); } }
        public bool tbShowDot { get { return showDot; } set { Change(ref showDot, value); } }
        public bool tbShowText { get { return showText; } set { Change(ref showText, value); } }

        public int tbPlayMin { get { return playMin; } set { playMin = value; tbPlayValue = playValue; } }
        public int tbPlayMax { get { return playMax; } set { playMax = value; tbPlayValue = playValue; } }
        public int tbPlayValue { get { return playValue; } set { Change(ref playValue, Limit(value, playMin, playMax)); } }
        public int tbDownMin { get { return downMin; } set { downMin = value; tbDownValue = downValue; } }
        public int tbDownMax { get { return downMax; } set { downMax = value; tbDownValue = downValue; } }
        public int tbDownValue { get { return downValue; } set { Change(ref downValue, Limit(value, downMin, downMax)); } }

        public bool tbIsWaiting
        {
            get { return waitingTimer != null; }
            set
            {
                if (value == tbIsWaiting)
                {
                    return;
                }
                if (value)
                {
                    waitingOffset = 0;
                    waitingTimer = new Timer();
                    waitingTimer.Interval = 50;
                    waitingTimer.Tick += (s, e) => { waitingOffset += 4; Invalidate(); };
                    waitingTimer.Start();
                }
                else
                {
                    waitingTimer.Dispose();
                    waitingTimer = null;
                }
                Invalidate();
            }
        }

        private static int Limit(int value, int min, int max)
        {
            return Math.Max(min, Math.Min(max, value));
        }

        private int Across(int value, int min, int max)
        {
            return max > min ? (int)((long)(value - min) * Width / (max - min)) : 0;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Drag(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            Drag(e);
        }

        private void Drag(MouseEventArgs e)
        {
            if (tbCanDragValue && e.Button == MouseButtons.Left && Width > 0)
            {
                tbPlayValue = playMin + (int)Math.Round((double)e.X * (playMax - playMin) / Width);
            }
        }

        private static void Fill(Graphics g, Image image, Rectangle part)
        {
            if (part.Width <= 0)
            {
                return;
            }
            if (image == null)
            {
                g.FillRectangle(SystemBrushes.Highlight, part);
                return;
            }
            g.DrawImage(image, part);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            if (backgroundImage != null)
            {
                g.DrawImage(backgroundImage, ClientRectangle);
            }
            if (tbIsWaiting)
            {
                int block = Math.Max(1, Width / 4);
                Fill(g, playImage, new Rectangle(waitingOffset % (Width + block) - block, 0, block, Height));
                return;
            }
            if (downloadImage != null)
            {
                g.DrawImage(downloadImage, new Rectangle(0, 0, Across(downValue, downMin, downMax), Height));
            }
            int played = Across(playValue, playMin, playMax);
            Fill(g, playImage, new Rectangle(0, 0, played, Height));
            if (showDot && dotImage != null)
            {
                Rectangle source;
                Image dot = tbDraw.Pick(dotImage, dotImageState, dotMouseLeave, dotMouseHover, dotMouseDown, Mouse.Look(false), out source);
                int x = Limit(played - source.Width / 2, 0, Math.Max(0, Width - source.Width));
                tbDraw.DrawImage(g, dot, source, new Rectangle(x, (Height - source.Height) / 2, source.Width, source.Height));
            }
            if (showText)
            {
                int percent = playMax > playMin ? (int)((long)(playValue - playMin) * 100 / (playMax - playMin)) : 0;
                tbDraw.DrawText(g, percent + "%", Font, ClientRectangle, ForeColor, ContentAlignment.MiddleCenter, false, false, Color.Empty, Point.Empty);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && waitingTimer != null)
            {
                waitingTimer.Dispose();
                waitingTimer = null;
            }
            base.Dispose(disposing);
        }
    }
}
