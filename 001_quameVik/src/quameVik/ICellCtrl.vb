' Declares three display enums. ProgressStyle and ProgressAction number implicitly from 0, while
' CellButtonStyle mixes a counted range with single-bit values.
Namespace quameVik
    Public Enum ProgressStyle
        None
        Button
        Progress
        DownloadProgress
        UnsureProgress
        Failed
        Text
        OneButton
        BackupFolder
        Reinstall
        OneRetryButton
    End Enum

    Public Enum ProgressAction
        SyncPrepair
        Prepair
        CreateThumbnail
        Transfer
        UpdateDatabase
        Completed
        Delete
        DownloadApp
        Failure
        CombineApp

    End Enum

    Public Enum CellButtonStyle
        None = 0
        Backup = 1
        Uninstall = 2
        CrakedInfo = 3
        Cancel = 4
        ProgressSpeed = 5
        OneRetryButton = 6
        Payment = 7
        Failed = 8
        Import = 9
        ShowAppleID = 10
        ''' <summary>
        ''' Members above count 0 to 10, while each one from here is a single bit from 2^4 = 16 up
        ''' to 2^16 = 65536, so no value in the two ranges coincides.
        ''' </summary>
        OneButton = 2 ^ 4
        BackupFolder = 2 ^ 5
        Reinstall = 2 ^ 6
        Info = 2 ^ 7
        Ignore = 2 ^ 8
        Playing = 2 ^ 9
        Paused = 2 ^ 10
        FileNoExist = 2 ^ 11
        Edit = 2 ^ 12
        Progress = 2 ^ 13
        Document = 2 ^ 14
        BackupLock = 2 ^ 15
        BackupUnlock = 2 ^ 16

    End Enum

End Namespace
