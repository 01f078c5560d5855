Imports quameVik

Public Class BackObjectTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "backup-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "Info.plist"),
            "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
            "<!DOCTYPE plist PUBLIC ""-//Apple//DTD PLIST 1.0//EN"" ""http://www.apple.com/DTDs/PropertyList-1.0.dtd"">" & vbLf &
            "<plist version=""1.0""><dict>" &
            "<key>Device Name</key><string>Anna's iPhone</string>" &
            "<key>Display Name</key><string>Anna</string>" &
            "<key>Last Backup Date</key><date>2014-03-05T12:00:00Z</date>" &
            "<key>Product Version</key><string>7.1</string>" &
            "<key>Build Version</key><string>11D167</string>" &
            "<key>Product Type</key><string>iPhone6,2</string>" &
            "<key>Serial Number</key><string>F2LM1234ABCD</string>" &
            "<key>Unique Identifier</key><string>0123456789abcdef0123456789abcdef01234567</string>" &
            "</dict></plist>")
        File.WriteAllText(Path.Combine(folder, "Manifest.plist"), "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict/></plist>")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SummarisesTheBackupFromItsInfoPlist()
        Dim backup As New BackObject(folder)
        Assert.Equal("Anna's iPhone", backup.DeviceName)
        Assert.Equal("Anna", backup.DisplayName)
        Assert.Equal("2014-03-05", backup.LastBackupDate)
        Assert.Equal("7.1", backup.ProductVersion)
        Assert.Equal("11D167", backup.BuildVersion)
        Assert.Equal("iPhone 5s", backup.ProductType)
        Assert.Equal("F2LM1234ABCD", backup.SerialNumber)
        Assert.Equal("0123456789abcdef0123456789abcdef01234567", backup.Identifier)
        Assert.Equal(File.GetLastWriteTime(Path.Combine(folder, "Info.plist")), backup.BackupDate)
    End Sub

    <Fact>
    Public Sub SkipsABackupOfTheNewerFormatOrWithoutItsManifest()
        File.WriteAllBytes(Path.Combine(folder, "Manifest.db"), New Byte() {})
        Assert.Equal("", New BackObject(folder).DeviceName)
        File.Delete(Path.Combine(folder, "Manifest.db"))
        File.Delete(Path.Combine(folder, "Manifest.plist"))
        Dim skipped As New BackObject(folder)
        Assert.Equal(folder, skipped.FolderPath)
        Assert.Equal("", skipped.DeviceName)
    End Sub

End Class
