Namespace quameVik.Device

    ''' <summary>
    ''' The names of the files in a device's backup folder.
    ''' </summary>
    Public Class FileName
        Public Const InfoPlist As String = "Info.plist"
        Public Const ManifestPlist As String = "Manifest.plist"
        Public Const ManifestDB As String = "Manifest.db"
    End Class

End Namespace
