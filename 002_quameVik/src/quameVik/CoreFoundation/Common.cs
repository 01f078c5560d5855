using System.Diagnostics;

namespace quameVik.CoreFoundation
{
    public partial class Common
    {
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
