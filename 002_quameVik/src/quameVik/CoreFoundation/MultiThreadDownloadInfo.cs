namespace quameVik.CoreFoundation
{
    /// <summary>One item of a split download, handed whole to its callbacks.</summary>
    public class MultiThreadDownloadItemInfo
    {
    }

    /// <summary>The progress entry of one thread of a split download.</summary>
    public class MultiThreadDownloadSubThreadInfo
    {
    }
}
