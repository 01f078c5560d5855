namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Gets thrown when the attempted action would lead into creating a file / needing more disk space, when there is no more disk space available
    /// </summary>
    public class OutOfDiskSpaceException : BaseSharePodLibException
    {

    }
}
