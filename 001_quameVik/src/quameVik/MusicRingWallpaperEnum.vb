' Declares two enums. MediaUploadType starts at 1, so zero names none of its members.
Namespace quameVik
    Public Enum MediaUploadType
        MyMusic = 1
        MyRingtone
        MyNotify
        MyAlarm
    End Enum

    Public Enum ImportStatus
        None
        ImportStart
        Importing
        ImportCompleted
    End Enum
End Namespace
