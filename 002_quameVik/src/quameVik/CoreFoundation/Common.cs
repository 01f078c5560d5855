using System;
using System.Diagnostics;

namespace quameVik.CoreFoundation
{
    public static class Common
    {
        /// <summary>
        /// Key of the keyed package format. The key is not part of the source, so it is empty and
        /// keyed packages cannot be read (see ZipInputStreamExtensions).
        /// </summary>
        public static byte[] RgbKey = new byte[0];

        public static void Log(string message)
        {
            Trace.WriteLine(message);
        }

        public static void LogException(string message)
        {
            Trace.WriteLine(message, "Exception");
        }

        public static void LogException(string message, string title)
        {
            Trace.WriteLine(message, title);
        }
    }
}
