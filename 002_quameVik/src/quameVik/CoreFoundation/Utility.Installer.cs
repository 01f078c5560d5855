using System.Drawing;
using System.Drawing.Drawing2D;

namespace quameVik.CoreFoundation
{
    public partial class Utility
    {
        /// <summary>A new image of the given size with the picture scaled into it, its sides kept in proportion and centred.</summary>
        public static Image GetThumbnail(Image image, Size size)
        {
            Bitmap thumbnail = new Bitmap(size.Width, size.Height);
            double scale = System.Math.Min((double)size.Width / image.Width, (double)size.Height / image.Height);
            int width = (int)(image.Width * scale);
            int height = (int)(image.Height * scale);
            using (Graphics g = Graphics.FromImage(thumbnail))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.DrawImage(image, (size.Width - width) / 2, (size.Height - height) / 2, width, height);
            }
            return thumbnail;
        }
    }
}
