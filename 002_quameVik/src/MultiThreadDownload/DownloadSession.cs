/*
 * Holds one multi-threaded download's state: a thread count and a list of per-thread info records.
 */
namespace MultiThreadDownload
{
    using System.Collections.Generic;

    internal class DownloadSession
    {
        public int ThreadCount;
        public List<quameVik.CoreFoundation.MultiThreadDownloadSubThreadInfo> SubThreads;

        public DownloadSession()
        {
            // The list starts empty, so callers can add entries without a null check.
            this.SubThreads = new List<quameVik.CoreFoundation.MultiThreadDownloadSubThreadInfo>();
        }
    }
}
