namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The host program, as it hands itself to the screens it opens.
    /// </summary>
    public interface IApplication
    {
        LanguageInterface Language { get; }
    }
}
