' Reads device details for one backup folder from its FileName.InfoPlist property list into public
' properties, using FileName.ManifestPlist, FileName.ManifestDB and a Snapshot subfolder only to
' decide whether the folder is read at all. All the work is done in the constructor. The product
' type code is turned into a readable name by FormatProduct. Any exception is logged and
' swallowed, so a caller gets a partly filled object rather than an error.
Imports System.IO
Imports quameVik.Device

Namespace quameVik

    Public Class BackObject

        ''' <summary>
        ''' FolderPath is set before any check, so even a rejected folder keeps its path while the
        ''' other strings stay empty.
        ''' </summary>
        Public Property FolderPath As String = ""
        Public Property DeviceName As String = ""
        Public Property DisplayName As String = ""
        Public Property LastBackupDate As String = ""
        Public Property ProductVersion As String = ""
        Public Property BuildVersion As String = ""
        ''' <summary>
        ''' Size is never computed here; the constructor always leaves it 0.
        ''' </summary>
        Public Property Size As Long = 0

        Public Property ProductType As String = ""
        Public Property SerialNumber As String = ""
        Public Property Identifier As String = ""
        ''' <summary>
        ''' Set from the info file's last write time, not from the plist, and left at its default
        ''' value whenever parsing stops early.
        ''' </summary>
        Public Property BackupDate As DateTime

        Public Sub New(strBackupFolder As String)

            Try

                Dim strInfo As String = Path.Combine(strBackupFolder, FileName.InfoPlist)
                Dim strDB As String = Path.Combine(strBackupFolder, FileName.ManifestDB)
                Dim strSnapshot As String = Path.Combine(strBackupFolder, "Snapshot")
                Dim strFile As String = Path.Combine(strBackupFolder, FileName.ManifestPlist)

                Dim info As Dictionary(Of Object, Object)

                FolderPath = strBackupFolder

                ' The four checks together accept a folder only when both plist files exist and
                ' there is neither the manifest database nor a Snapshot directory; any other
                ' layout returns with only FolderPath filled.
                If File.Exists(strInfo) = False Then
                    Return
                End If

                If File.Exists(strDB) Then
                    Return
                End If

                If Directory.Exists(strSnapshot) Then
                    Return
                End If

                If File.Exists(strFile) = False Then
                    Return
                End If

                info = Device.CoreFoundation.ManagedPropertyListFromXMLData(strInfo)

                ' Exit Try jumps past End Try to the end of the constructor, so an empty or
                ' unreadable dictionary also leaves BackupDate unset.
                If info Is Nothing OrElse info.Count <= 0 Then
                    Exit Try
                End If

                If info.ContainsKey("Device Name") Then
                    DeviceName = CStr(info.Item("Device Name"))
                End If

                If info.ContainsKey("Display Name") Then
                    DisplayName = info("Display Name")
                End If

                If info.ContainsKey("Last Backup Date") Then
                    ' CDate converts the stored value, and the format keeps only year, month and
                    ' day, dropping the time of day.
                    LastBackupDate = CDate(info.Item("Last Backup Date")).ToString("yyyy-MM-dd")
                End If

                Size = 0

                If info.ContainsKey("Product Version") Then
                    ProductVersion = CStr(info.Item("Product Version"))
                End If

                If info.ContainsKey("Build Version") Then
                    ' Appending to the empty default gives just the stored value as text.
                    BuildVersion &= info.Item("Build Version")
                End If

                If info.ContainsKey("Product Type") Then
                    ProductType = FormatProduct(CStr(info.Item("Product Type")))
                End If

                If info.ContainsKey("Serial Number") Then SerialNumber = info.Item("Serial Number")

                If info.ContainsKey("Unique Identifier") Then
                    Identifier = CStr(info.Item("Unique Identifier"))
                End If

                Dim ff As New FileInfo(strInfo)

                BackupDate = ff.LastWriteTime
                ff = Nothing

            Catch ex As Exception
                ' The full exception text is logged and not rethrown, so properties assigned
                ' before the failure keep their values.
                CoreFoundation.Common.Log(ex.ToString)

            End Try

        End Sub

        ''' <summary>
        ''' Null or empty input returns String.Empty. Codes are matched exactly and
        ''' case-sensitively: "iPad2,5" gives "iPad Mini 1", while any unlisted code is returned
        ''' unchanged.
        ''' </summary>
        Private Function FormatProduct(strProduct As String) As String
            Dim product As String = String.Empty

            If String.IsNullOrEmpty(strProduct) Then
                Return product
            End If

            Dim type As String = strProduct

            Select Case type
                Case "iPhone1,1"
                    product = "iPhone 2G"
                Case "iPhone1,2"
                    product = "iPhone 3G"
                Case "iPhone2,1"
                    product = "iPhone 3GS"
                Case "iPhone3,1"
                    product = "iPhone 4"
                Case "iPhone4,1"
                    product = "iPhone 4s"
                Case "iPhone5,1"
                    product = "iPhone 5c"
                Case "iPhone5,2"
                    product = "iPhone 5c"
                Case "iPhone6,1"
                    product = "iPhone 5s"
                Case "iPhone6,2"
                    product = "iPhone 5s"
                Case "iPad1,1"
                    product = "iPad 1"
                ' One Case lists several codes that share a single readable name.
                Case "iPad2,1", "iPad2,2", "iPad2,3", "iPad2,4"
                    product = "iPad 2"
                Case "iPad3,1", "iPad3,2", "iPad3,3"
                    product = "iPad 3"
                Case "iPad3,4", "iPad3,5", "iPad3,6"
                    product = "iPad 4"
                Case "iPhone3,2"
                    product = "iPhone 4 CDMA"
                Case "iPhone4,2"
                    product = "Global iPhone 4s"
                Case "iPhone2,0"
                    product = "Global iPhone 3G"
                Case "iPod1,1"
                    product = "iPod Touch 1G"
                Case "iPod2,1"
                    product = "iPod Touch 2G"
                Case "iPod3,1"
                    product = "iPod Touch 3G"
                Case "iPod4,1"
                    product = "iPod Touch 4G"
                Case "iPod5,1"
                    product = "iPod Touch 5G"
                Case "iPad2,5", "iPad2,6", "iPad2,7"
                    product = "iPad Mini 1"
                Case "iPad4,1", "iPad4,2", "iPad4,3"
                    product = "iPad Air"
                ' An unrecognised code passes through as the product name, so the property is
                ' never blank when the plist has a value.
                Case Else
                    product = strProduct

            End Select

            Return product

        End Function
    End Class


End Namespace
