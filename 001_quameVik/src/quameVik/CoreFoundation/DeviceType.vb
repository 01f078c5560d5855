Namespace quameVik.CoreFoundation

    ''' <summary>
    ''' The kind of device that files or packages are meant for.
    ''' </summary>
    Public Enum DeviceType
        iPhone
        Android
    End Enum

End Namespace
