' Declares one enum with four members, numbered implicitly from 0 to 3.
Namespace quameVik

    Public Enum iCloudType
        FindMyIphone
        FindMyIphoneDFURC
        FindMyIphoneClose
        FindMyIphoneCloseBackup
    End Enum

End Namespace
