using System;
using System.Diagnostics;

namespace quameVik.CoreFoundation
{
    public static class ProcessHelper
    {
        /// <summary>Starts a program with the arguments; a program that cannot be started is logged.</summary>
        public static void Start(string fileName, string arguments)
        {
            try
            {
                Process.Start(fileName, arguments);
            }
            catch (Exception ex)
            {
                Common.LogException(ex.Message, "ProcessHelper.Start " + fileName);
            }
        }
    }
}
