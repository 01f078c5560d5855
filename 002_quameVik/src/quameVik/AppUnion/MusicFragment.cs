using System.Drawing;

namespace quameVik.AppUnion
{
    /// <summary>
    /// The stretch of a track that a ring maker is editing, in milliseconds. StartTime..EndTime is
    /// the stretch shown (0..MusicLength), CutStartTime..CutEndTime the cut chosen in it, and
    /// MusicPalyStartTime where the stretch begins in the source file.
    /// </summary>
    public class MusicFragment
    {
        public int MusicLength { get; set; }
        public int StartTime { get; set; }
        public int EndTime { get; set; }
        public int CutStartTime { get; set; }
        public int CutEndTime { get; set; }
        public int MusicPalyStartTime { get; set; }
        /// <summary>The waveform of the stretch: X in seconds, Y from -1 to 1.</summary>
        public PointF[] CurvePoints { get; set; }
    }

    public enum RingtoneOutputFormat
    {
        M4r,
        Mp3
    }
}
