namespace quameVik.CoreFoundation
{
    public static class Utility
    {
        /// <summary>A size in bytes as people read it, e.g. "512 B", "1.5 KB", "12.25 MB".</summary>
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
            return value.ToString("0.##") + " " + units[unit];
        }
    }
}
