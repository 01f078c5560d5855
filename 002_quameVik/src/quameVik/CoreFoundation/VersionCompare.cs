using System;

namespace quameVik.CoreFoundation
{
    /// <summary>Compares version numbers such as "9.3.5" part by part.</summary>
    public static class VersionCompare
    {
        /// <summary>The higher of the two versions; the second when they are equal ("9" equals "9.0").</summary>
        public static string CompareVersion(string first, string second)
        {
            string[] a = first.Split('.');
            string[] b = second.Split('.');
            for (int i = 0; i < Math.Max(a.Length, b.Length); i++)
            {
                int x = Part(a, i);
                int y = Part(b, i);
                if (x != y)
                    return x > y ? first : second;
            }
            return second;
        }

        private static int Part(string[] parts, int index)
        {
            int value;
            return index < parts.Length && int.TryParse(parts[index], out value) ? value : 0;
        }
    }
}
