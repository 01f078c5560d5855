' Declares an empty Friend module in the Common namespace; it has no members.
Namespace Common
    Friend Module CommonModule
    End Module
End Namespace
