using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Threading;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.Android;
using quameVik.CoreFoundation;
using Xunit;

public class AndroidTests
{
    // ids in resources.arsc of the label and icon that the test package's manifest names
    const int LabelId = 0x7f010000, IconId = 0x7f020000, TypeReference = 1, TypeString = 3;

    [Fact]
    public void ApkReaderReadsTheManifestAndResolvesLabelAndIconThroughTheResourceTable()
    {
        string folder = NewFolder();
        string apk = MakeApk(Path.Combine(folder, "tiny.apk"), true);
        PackageInfo info = ApkReader.GetPackageInfo(apk, true);
        Assert.Equal("com.example.tiny", info.Identifier);
        Assert.Equal("1.2", info.Version);
        Assert.Equal("Tiny App", info.Name);
        Assert.Equal(new[] { "android.permission.INTERNET", "android.permission.CAMERA" }, info.Permissions);
        Assert.Equal("hdpi", File.ReadAllText(info.AppIconUrl));

        // Without a resource table the manifest holds only the reference; without a manifest there is no package.
        Assert.Equal("@0x7f010000", ApkReader.GetPackageInfo(MakeApk(Path.Combine(folder, "bare.apk"), false), true).Name);
        File.WriteAllText(Path.Combine(folder, "no.apk"), "not a zip");
        Assert.Null(ApkReader.GetPackageInfo(Path.Combine(folder, "no.apk"), true));
    }

    [Fact]
    public void PhoneOnTheStandInTakesARingtoneAndInstallsTheApkWhereItIsAsked()
    {
        string folder = NewFolder(), phone = Path.Combine(folder, "phone");
        Directory.CreateDirectory(Path.Combine(phone, "system"));
        File.WriteAllText(Path.Combine(phone, "system", "build.prop"), "ro.product.model=Tiny Phone\nro.build.version.release=4.4.2\n");
        string song = Path.Combine(folder, "it's a song.mp3"), apk = MakeApk(Path.Combine(folder, "tiny.apk"), true);
        File.WriteAllText(song, "not really music");
        AndroidDeviceMonitor monitor = AndroidDeviceMonitor.Instance();
        AndroidDevice came = null, went = null;
        EventHandler<AndroidDeviceEventArgs> handler = (sender, e) => { if (e.Device.IsConnected) came = e.Device; else went = e.Device; };
        monitor.DeviceConnected += handler;
        Environment.SetEnvironmentVariable("PKGINSTALLER_ADB", StandInAdb());
        Environment.SetEnvironmentVariable("ADB_STANDIN_PHONE", phone);
        try
        {
            monitor.StartListen();
            Assert.True(SpinWait.SpinUntil(() => came != null, 10000));
            AndroidDevice device = came;
            Assert.Equal("Tiny Phone", device.DeviceName);
            Assert.Equal("4.4.2", device.ProductVersion);
            Assert.False(monitor.HasNoConnectedDevices);

            // what the Android ring maker does with a finished ringtone
            string onPhone = device.SDPath + Path.GetFileName(song);
            List<long> progress = new List<long>();
            Assert.True(device.CopyToPhone(song, onPhone, e => progress.Add(e.Success ? e.TransSize : -1)));
            Assert.Equal(new[] { -1L, new FileInfo(song).Length }, progress);
            Assert.Equal("not really music", File.ReadAllText(Path.Combine(phone, "sdcard", "it's a song.mp3")));
            Track track = Track.FromLocalFile(song);
            track.FullpathOnDevice = onPhone;
            track.IsMusic = true;
            track.IsRingtone = true;
            Assert.True(AndroidMusicNew.Instance(device).AddTrack(track));
            Assert.Equal("_data:s:/sdcard/it's a song.mp3\ttitle:s:it's a song\tis_music:i:1\tis_ringtone:i:1",
                File.ReadAllText(Path.Combine(phone, "data", "content", "media", "external", "audio", "media")).Trim());

            Assert.True(device.InstallApplication(apk, true));
            Assert.True(File.Exists(Path.Combine(phone, "mnt", "asec", "tiny.apk")));
            Assert.False(File.Exists(Path.Combine(phone, "data", "app", "tiny.apk")));
            Assert.True(device.InstallApplication(apk, false));
            Assert.True(File.Exists(Path.Combine(phone, "data", "app", "tiny.apk")));
            Assert.False(device.InstallApplication(song, false));

            Environment.SetEnvironmentVariable("ADB_STANDIN_PHONE", null);
            Assert.True(SpinWait.SpinUntil(() => went != null, 10000));
            Assert.Same(device, went);
            Assert.True(monitor.HasNoConnectedDevices);
        }
        finally
        {
            monitor.DeviceConnected -= handler;
            Unplug();
        }
    }

    /// <summary>
    /// Takes the stand-in phone away and waits until the monitor has seen it go, so that the next
    /// test's phone, which has the same serial, is seen to come. A listing begun before the phone went
    /// may still find it; the monitor lists every two seconds, so after the pause the next one lists none.
    /// </summary>
    internal static void Unplug()
    {
        Environment.SetEnvironmentVariable("ADB_STANDIN_PHONE", null);
        Thread.Sleep(3000);
        Assert.True(SpinWait.SpinUntil(() => AndroidDeviceMonitor.Instance().HasNoConnectedDevices, 10000));
    }

    [Fact]
    public void OnlyReadyPhonesAreListedAndWithoutAdbThereIsNone()
    {
        string output = "* daemon not running; starting now at tcp:5037\r\n* daemon started successfully\r\nList of devices attached\r\n"
            + "0123456789ABCDEF\tdevice\r\nemulator-5554\toffline\r\nR58M20ABCDE\tunauthorized\r\n\r\n";
        Assert.Equal(new[] { "0123456789ABCDEF" }, AndroidDeviceMonitor.ParseDeviceList(output));
        string adb = Environment.GetEnvironmentVariable("PKGINSTALLER_ADB");
        Environment.SetEnvironmentVariable("PKGINSTALLER_ADB", Path.Combine(NewFolder(), "adb"));
        try
        {
            Assert.Empty(AndroidDeviceMonitor.ParseDeviceList(Adb.Run("devices")));
        }
        finally
        {
            Environment.SetEnvironmentVariable("PKGINSTALLER_ADB", adb);
        }
    }

    static string NewFolder()
    {
        string folder = Path.Combine(Path.GetTempPath(), "AndroidTests" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        return folder;
    }

    internal static string StandInAdb()
    {
        for (DirectoryInfo dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); dir != null; dir = dir.Parent)
        {
            string adb = Path.Combine(dir.FullName, "stubs", "adb", "adb");
            if (File.Exists(adb)) return adb;
        }
        throw new FileNotFoundException("stubs/adb/adb");
    }

    // A package whose binary AndroidManifest.xml names package, version, label and icon (as resource
    // references) and two permissions; with a resources.arsc that holds the label in French and in the
    // default configuration and the icon at two densities.
    internal static string MakeApk(string path, bool withTable)
    {
        byte[] manifest = Chunk(0x0003, 8, Concat(
            Pool("manifest", "package", "versionName", "com.example.tiny", "1.2", "application", "label", "icon",
                 "uses-permission", "name", "android.permission.INTERNET", "android.permission.CAMERA"),
            Element(0, 1, TypeString, 3, 2, TypeString, 4),
            Element(5, 6, TypeReference, LabelId, 7, TypeReference, IconId),
            Element(8, 9, TypeString, 10),
            Element(8, 9, TypeString, 11)));
        byte[] table = Chunk(0x0002, 12, Concat(BitConverter.GetBytes(1),
            Pool("Petite App", "Tiny App", "res/mipmap-mdpi/icon.png", "res/mipmap-hdpi/icon.png"),
            Chunk(0x0200, 284, Concat(BitConverter.GetBytes(0x7f), new byte[272],
                ResType(1, "fr", 0, 0), ResType(1, null, 0, 1), ResType(2, null, 160, 2), ResType(2, null, 240, 3)))));
        using (ZipOutputStream zip = new ZipOutputStream(File.Create(path)))
        {
            var entries = new Dictionary<string, byte[]> { { "AndroidManifest.xml", manifest },
                { "res/mipmap-mdpi/icon.png", Encoding.ASCII.GetBytes("mdpi") }, { "res/mipmap-hdpi/icon.png", Encoding.ASCII.GetBytes("hdpi") } };
            if (withTable) entries.Add("resources.arsc", table);
            foreach (var entry in entries)
            {
                zip.PutNextEntry(new ZipEntry(entry.Key));
                zip.Write(entry.Value, 0, entry.Value.Length);
            }
        }
        return path;
    }

    static byte[] Chunk(int type, int headerSize, byte[] body)
    {
        return Write(w => { w.Write((short)type); w.Write((short)headerSize); w.Write(body.Length + 8); w.Write(body); });
    }

    static byte[] Pool(params string[] strings)
    {
        return Chunk(0x0001, 28, Write(w =>
        {
            w.Write(strings.Length); w.Write(0); w.Write(0); w.Write(28 + 4 * strings.Length); w.Write(0);
            int offset = 0;
            foreach (string s in strings) { w.Write(offset); offset += 4 + 2 * s.Length; }
            foreach (string s in strings) { w.Write((short)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); w.Write((short)0); }
        }));
    }

    // a start element; attributes as (name, type, data) triples, all values typed
    static byte[] Element(int name, params int[] attributes)
    {
        return Chunk(0x0102, 16, Write(w =>
        {
            w.Write(0); w.Write(-1); w.Write(-1); w.Write(name); w.Write((short)20); w.Write((short)20);
            w.Write((short)(attributes.Length / 3)); w.Write(new byte[6]);
            for (int i = 0; i < attributes.Length; i += 3)
            {
                w.Write(-1); w.Write(attributes[i]); w.Write(attributes[i + 1] == TypeString ? attributes[i + 2] : -1);
                w.Write((short)8); w.Write((byte)0); w.Write((byte)attributes[i + 1]); w.Write(attributes[i + 2]);
            }
        }));
    }

    // a resource type chunk with one string entry (an index into the table's string pool) for one configuration
    static byte[] ResType(int typeId, string language, int density, int value)
    {
        return Chunk(0x0201, 36, Write(w =>
        {
            w.Write((byte)typeId); w.Write((byte)0); w.Write((short)0); w.Write(1); w.Write(36 + 4);
            w.Write(16); w.Write(0); w.Write(Encoding.ASCII.GetBytes(language ?? "\0\0")); w.Write((short)0); w.Write((short)0); w.Write((short)density);
            w.Write(0);
            w.Write((short)8); w.Write((short)0); w.Write(0); w.Write((short)8); w.Write((byte)0); w.Write((byte)TypeString); w.Write(value);
        }));
    }

    static byte[] Concat(params byte[][] parts)
    {
        return Write(w => { foreach (byte[] part in parts) w.Write(part); });
    }

    static byte[] Write(Action<BinaryWriter> write)
    {
        MemoryStream memory = new MemoryStream();
        using (BinaryWriter writer = new BinaryWriter(memory)) write(writer);
        return memory.ToArray();
    }
}
