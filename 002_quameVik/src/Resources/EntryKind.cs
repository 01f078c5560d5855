namespace KGbwjGJL7EaxjB29qRQ
{
    /// <summary>The kind of a resource table, the low byte of its flags.</summary>
    internal enum EntryKind : uint
    {
    }
}
