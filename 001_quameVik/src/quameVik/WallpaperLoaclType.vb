' Declares one enum with three explicitly numbered members, 0 to 2.
Namespace quameVik
    Public Enum WallpaperLoaclType
        iPhone = 0
        iPad = 1
        Android = 2
    End Enum
End Namespace
