namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The host program's functions (its navigation nodes), as a form's FunctionMappingKey and the
    /// host's node calls name them. No file names a single member.
    /// </summary>
    public enum FunctionKey
    {
    }
}
