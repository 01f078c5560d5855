' Seven members numbered 0 to 6 in order, with Software as the default value.
Namespace quameVik
    ''' <summary>
    ''' DownloadView,表示可供选择下载的列表
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DownloadView
        Software
        Music
        Ringtone
        Video
        Book
        Paper
        Firmware
    End Enum
End Namespace
