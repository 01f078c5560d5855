Namespace quameVik
    Public Enum MediaKey
        ''' <summary>
        ''' 本地电脑的歌曲
        ''' </summary>
        ''' <remarks></remarks>
        MusicLocal
        ''' <summary>
        ''' 设备的歌曲
        ''' </summary>
        ''' <remarks></remarks>
        MusicDevice
        Video
        Podcast


        Ringtone
        ''' <summary>
        ''' 本地电脑的铃声
        ''' </summary>
        ''' <remarks></remarks>
        RingtoneLocal


        EBook
        VoiceMemo
        Temp
        ''' <summary>
        ''' None is 9, not 0. An unset MediaKey field holds MusicLocal rather than None.
        ''' </summary>
        None

        '安卓的类型
        AndroidAlarm
        AndroidNotify
    End Enum
End Namespace
