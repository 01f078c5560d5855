namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Gets thrown when an image using an unsupported artwork format is added to SharePodLib
    /// </summary>
    public class UnsupportedArtworkFormatException : BaseSharePodLibException
    {
    }
}
