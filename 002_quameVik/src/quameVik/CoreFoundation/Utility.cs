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

        /// <summary>A byte count as "512 B", "1.50 KB", "2.25 MB" or "1.00 GB".</summary>
        public static string FormatFileSize(long size)
        {
            string[] units = { "B", "KB", "MB", "GB", "TB" };
            double value = size;
            int unit = 0;
            while (Math.Abs(value) >= 1024 && unit < units.Length - 1)
            {
                value /= 1024;
                unit++;
            }
            return unit == 0 ? size + " B" : value.ToString("0.00") + " " + units[unit];
        }

        public static string ReplaceWinIllegalName(string name)
        {
            return Common.ReplaceWinIllegalName(name);
        }
    }
}
