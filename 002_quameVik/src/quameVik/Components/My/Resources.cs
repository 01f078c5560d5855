using System.Drawing;
using System.IO;

namespace quameVik.Components.My.Resources
{
    /// <summary>
    /// The component library's images. The shipped images are not part of the source, so each is a
    /// blank (plain grey) placeholder of a plausible size: a strip of three 32×32 frames for the
    /// viewer's tool buttons (normal, mouse over, pressed), and a plain cursor for the hand cursors.
    /// </summary>
    internal static class Resources
    {
        internal static Bitmap view_screenshot { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_rotate_right { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_rotate_left { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_sina { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_facebook { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_tecent { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_twitter { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_light { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_close { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_prev { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_next { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_original_size { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_suit_size { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_actual_size { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_save { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_edit { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_zoom_in { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_zoom_out { get { return Blank(32, 32, 3); } }
        internal static Bitmap view_download { get { return Blank(20, 20, 3); } }
        internal static Bitmap view_upload { get { return Blank(20, 20, 3); } }
        internal static Bitmap view_cover { get { return Blank(20, 20, 3); } }

        /// <summary>The main button's background: three frames of 120×32.</summary>
        internal static Bitmap view_button_bg { get { return Blank(120, 32, 3); } }

        /// <summary>A 32×32 cursor file (.cur) whose only visible part is a black 8×8 square at its hot spot.</summary>
        internal static byte[] hand_normal
        {
            get
            {
                MemoryStream stream = new MemoryStream();
                BinaryWriter writer = new BinaryWriter(stream);
                writer.Write((short)0);
                writer.Write((short)2);
                writer.Write((short)1);
                writer.Write(new byte[] { 32, 32, 0, 0 });
                // The hot spot (0, 0), the bitmap's size and where it starts.
                writer.Write((short)0);
                writer.Write((short)0);
                writer.Write(40 + 8 + 128 + 128);
                writer.Write(22);
                // The bitmap: its height counts the colour mask and the transparency mask, two colours.
                writer.Write(40);
                writer.Write(32);
                writer.Write(64);
                writer.Write((short)1);
                writer.Write((short)1);
                foreach (int value in new[] { 0, 256, 0, 0, 2, 0, 0, 0xFFFFFF })
                {
                    writer.Write(value);
                }
                writer.Write(new byte[128]);
                // Rows run bottom up; a 0 bit in the transparency mask shows the colour (black).
                for (int row = 31; row >= 0; row--)
                {
                    writer.Write(row < 8 ? new byte[] { 0x00, 0xFF, 0xFF, 0xFF } : new byte[] { 0xFF, 0xFF, 0xFF, 0xFF });
                }
                return stream.ToArray();
            }
        }

        private static Bitmap Blank(int width, int height, int frames)
        {
            return Blank(width, height, frames, Color.Gray);
        }

        /// <summary>A strip of frames of one plain colour; the other placeholder images are made by it too.</summary>
        internal static Bitmap Blank(int width, int height, int frames, Color color)
        {
            Bitmap image = new Bitmap(width * frames, height);
            using (Graphics g = Graphics.FromImage(image))
            {
                g.Clear(color);
            }
            return image;
        }
    }
}
