namespace quameVik.CoreFoundation
{
    /// <summary>The language the screens are shown in (Folder.LangType).</summary>
    public enum LanguageType
    {
        zh_CN,
        en_US
    }
}
