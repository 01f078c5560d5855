using System.Diagnostics;

namespace quameVik.CoreFoundation
{
    public partial class Common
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
    }
}
