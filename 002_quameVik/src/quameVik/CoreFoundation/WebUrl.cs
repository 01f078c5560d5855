namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The web pages the windows link to. They are the maker's pages, which this source does not
    /// name, so each is empty here and its link opens nothing (Common.OpenExplorer logs it).
    /// </summary>
    public static class WebUrl
    {
        public static readonly string PageHome = string.Empty;
        public static readonly string PageHelp = string.Empty;
    }
}
