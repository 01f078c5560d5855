namespace SqliteEnums
{
    /// <summary>Result codes of the SQLite library.</summary>
    internal enum ResultCode
    {
        Ok = 0, Error, Internal, Perm, Abort, Busy, Locked, NoMem, ReadOnly, Interrupt, IOErr, Corrupt, NotFound, Full,
        CantOpen, Protocol, Empty, Schema, TooBig, Constraint, Mismatch, Misuse, NoLFS, Auth, Format, Range, NotADB,
        Row = 100, Done = 101
    }
}
