using System;
using System.Threading;

namespace quameVik.CoreFoundation
{
    public partial class Utility
    {
        public static void WaitSeconds(double seconds)
        {
            Thread.Sleep(TimeSpan.FromSeconds(seconds));
        }

        /// <summary>A byte count as text: 512 gives "512 B", 1536 gives "1.50 KB".</summary>
        public static string FormatFileSize(long size)
        {
            string[] units = { "B", "KB", "MB", "GB", "TB" };
            double value = size;
            int unit = 0;
            while (value >= 1024 && unit < units.Length - 1)
            {
                value /= 1024;
                unit++;
            }
            return unit == 0 ? size + " B" : value.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture) + " " + units[unit];
        }
    }
}
