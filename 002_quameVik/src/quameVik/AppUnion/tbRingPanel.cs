using System;
using System.Drawing;
using System.Windows.Forms;

namespace quameVik.AppUnion
{
    /// <summary>
    /// The waveform of a track with the cut marked on it, drawn inside Padding. Times are in
    /// milliseconds from the start of the track shown. Dragging the start or end marker moves the
    /// cut, within the track and never past the other marker, and raises TimeChange; a click
    /// elsewhere raises PlayTimeChange with the time under it, kept within the cut.
    /// </summary>
    public class tbRingPanel : Panel
    {
        public delegate void TimeChanged(int start, int end);
        public delegate void PlayTimeChanged(int pos);

        public event TimeChanged TimeChange;
        public event PlayTimeChanged PlayTimeChange;

        private enum Marker { None, Start, End }

        // Pixels either side of a marker that still take hold of it.
        private const int GripWidth = 5;
        private static readonly Color CutWaveColor = Color.FromArgb(96, 200, 128);
        private static readonly Color CursorColor = Color.FromArgb(255, 160, 0);

        private Color curveBackground = Color.Black;
        private string startText = string.Empty;
        private string endText = string.Empty;
        private string loadingWaveString = string.Empty;
        private int startTime;
        private int endTime;
        private int musicLength;
        private int currentPlayTime;
        private bool loadingWave;
        private bool isPlay;
        private PointF[] curvePoints;
        private bool pressed;
        private Marker dragged;

        public tbRingPanel()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer
                | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
        }

        public Color CurveBackground
        {
            get { return curveBackground; }
            set { curveBackground = value; Redraw(); }
        }

        public string StartText
        {
            get { return startText; }
            set { startText = value ?? string.Empty; Redraw(); }
        }

        public string EndText
        {
            get { return endText; }
            set { endText = value ?? string.Empty; Redraw(); }
        }

        public string LoadingWaveString
        {
            get { return loadingWaveString; }
            set { loadingWaveString = value ?? string.Empty; Redraw(); }
        }

        public int StartTime
        {
            get { return startTime; }
            set { startTime = value; Redraw(); }
        }

        public int EndTime
        {
            get { return endTime; }
            set { endTime = value; Redraw(); }
        }

        public int MusicLength
        {
            get { return musicLength; }
            set { musicLength = value; Redraw(); }
        }

        /// <summary>Where the play cursor stands, drawn while ndIsPlay is set.</summary>
        public int ndCurrentPlayTime
        {
            get { return currentPlayTime; }
            set { currentPlayTime = value; Redraw(); }
        }

        /// <summary>While set, LoadingWaveString shows in place of the wave.</summary>
        public bool LoadingWave
        {
            get { return loadingWave; }
            set { loadingWave = value; Redraw(); }
        }

        public bool ndIsPlay
        {
            get { return isPlay; }
            set { isPlay = value; Redraw(); }
        }

        /// <summary>The wave: X in seconds, Y from -1 to 1.</summary>
        public PointF[] CurvePoints
        {
            get { return curvePoints; }
            set { curvePoints = value; Redraw(); }
        }

        private Rectangle WaveArea
        {
            get { return new Rectangle(Padding.Left, Padding.Top, Math.Max(Width - Padding.Horizontal, 1), Math.Max(Height - Padding.Vertical, 1)); }
        }

        private float TimeToX(int time)
        {
            Rectangle area = WaveArea;
            return musicLength > 0 ? area.Left + (float)time * area.Width / musicLength : area.Left;
        }

        private int XToTime(int x)
        {
            Rectangle area = WaveArea;
            int time = (int)Math.Round((double)(x - area.Left) * musicLength / area.Width);
            return Math.Max(0, Math.Min(musicLength, time));
        }

        private Marker MarkerAt(int x)
        {
            float toStart = Math.Abs(x - TimeToX(startTime));
            float toEnd = Math.Abs(x - TimeToX(endTime));
            if (musicLength <= 0 || Math.Min(toStart, toEnd) > GripWidth)
                return Marker.None;
            // Markers on one spot: the end is taken from its right, the start from its left.
            if (toEnd < toStart || (toEnd == toStart && x >= TimeToX(endTime)))
                return Marker.End;
            return Marker.Start;
        }

        // The forms set the wave and the cursor from worker threads and timers too.
        private void Redraw()
        {
            if (IsHandleCreated && InvokeRequired)
                BeginInvoke(new MethodInvoker(Invalidate));
            else
                Invalidate();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left)
                return;
            pressed = true;
            dragged = MarkerAt(e.X);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (dragged == Marker.None)
            {
                Cursor = MarkerAt(e.X) != Marker.None ? Cursors.SizeWE : Cursors.Default;
                return;
            }
            int time = XToTime(e.X);
            if (dragged == Marker.Start)
                time = Math.Min(time, endTime);
            else
                time = Math.Max(time, startTime);
            if (time == (dragged == Marker.Start ? startTime : endTime))
                return;
            if (dragged == Marker.Start)
                startTime = time;
            else
                endTime = time;
            Redraw();
            if (TimeChange != null)
                TimeChange(startTime, endTime);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (pressed && dragged == Marker.None && musicLength > 0 && PlayTimeChange != null)
                PlayTimeChange(Math.Max(startTime, Math.Min(endTime, XToTime(e.X))));
            pressed = false;
            dragged = Marker.None;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            Rectangle area = WaveArea;
            using (SolidBrush background = new SolidBrush(curveBackground))
                g.FillRectangle(background, area);
            if (loadingWave)
            {
                TextRenderer.DrawText(g, loadingWaveString, Font, area, Color.White,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                return;
            }
            if (musicLength <= 0)
                return;

            float startX = TimeToX(startTime);
            float endX = TimeToX(endTime);
            float middle = area.Top + area.Height / 2f;
            using (SolidBrush cut = new SolidBrush(Color.FromArgb(40, Color.White)))
                g.FillRectangle(cut, startX, area.Top, Math.Max(endX - startX, 0), area.Height);
            if (curvePoints != null)
            {
                using (Pen inside = new Pen(CutWaveColor))
                using (Pen outside = new Pen(ForeColor))
                {
                    foreach (PointF point in curvePoints)
                    {
                        float x = area.Left + point.X * 1000f * area.Width / musicLength;
                        float y = Math.Min(Math.Abs(point.Y), 1f) * area.Height / 2f;
                        if (x > area.Right)
                            break;
                        if (!float.IsNaN(y))
                            g.DrawLine(x >= startX && x <= endX ? inside : outside, x, middle - y, x, middle + y);
                    }
                }
            }
            using (Pen marker = new Pen(Color.White, 2))
            {
                g.DrawLine(marker, startX, area.Top, startX, area.Bottom);
                g.DrawLine(marker, endX, area.Top, endX, area.Bottom);
            }
            TextRenderer.DrawText(g, startText, Font, new Point((int)startX + 3, area.Top + 2), Color.White);
            Size endSize = TextRenderer.MeasureText(endText, Font);
            TextRenderer.DrawText(g, endText, Font, new Point((int)endX - 3 - endSize.Width, area.Bottom - 2 - endSize.Height), Color.White);
            if (isPlay)
            {
                float x = TimeToX(currentPlayTime);
                using (Pen cursor = new Pen(CursorColor, 1))
                    g.DrawLine(cursor, x, area.Top, x, area.Bottom);
            }
        }
    }
}
