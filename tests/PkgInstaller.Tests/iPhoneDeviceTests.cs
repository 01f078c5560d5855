using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Threading;
using Claunia.PropertyList;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.CoreFoundation;
using quameVik.Device;
using Xunit;

/// <summary>
/// The iPhone layer on the stand-in device (stubs/appledevice.c), which plays a phone while
/// STANDIN_IPHONE_DIR names a folder. Tests that use the setting belong to the collection
/// "Stand-in iPhone", so that they run one after the other.
/// </summary>
[Collection("Stand-in iPhone")]
public class iPhoneDeviceTests : IDisposable
{
    private const string Setting = "STANDIN_IPHONE_DIR";
    private readonly string root = Path.Combine(Path.GetTempPath(), "iphone-tests", Guid.NewGuid().ToString("N"));

    public void Dispose()
    {
        Directory.Delete(root, true);
    }

    [Fact]
    public void InstallsAPackageOntoTheDevice()
    {
        string phone = NewFolder();
        string package = BuildPackage(NewFolder(), false);
        iPhoneDevice device = Connect(phone);
        try
        {
            List<InstallProgress> stages = new List<InstallProgress>();
            long transferred = 0;
            bool installed = device.InstallApplication(package, (sender, e) => stages.Add(e.InstallProgress), e => transferred = e.TransSize, null, null, true);

            Assert.True(installed);
            Assert.Equal(new[] { InstallProgress.CheckCPUArchitecture, InstallProgress.CopyApp, InstallProgress.CopyApp, InstallProgress.VerifyApp, InstallProgress.InstallSuccessed }, stages.ToArray());
            Assert.Equal(new FileInfo(package).Length, transferred);
            string app = Path.Combine(phone, "Applications", "com.example.demo");
            Assert.True(File.Exists(Path.Combine(app, "Demo.ipa")));
            Assert.True(File.Exists(Path.Combine(app, "iTunesArtwork")));
            Assert.True(File.Exists(Path.Combine(app, "Icon.png")));

            // Icons named in a CFBundleIcons dictionary, the usual form, are found too.
            File.Delete(Path.Combine(app, "Icon.png"));
            Assert.True(device.InstallApplication(BuildPackage(NewFolder(), false, true), null, null, null, null, true));
            Assert.True(File.Exists(Path.Combine(app, "Icon.png")));
        }
        finally
        {
            Unplug(device);
        }
    }

    [Fact]
    public void AnUnpluggedDeviceGoesAwayAndCannotInstall()
    {
        string package = BuildPackage(NewFolder(), false);
        iPhoneDevice device = Connect(NewFolder());
        Unplug(device);
        Assert.False(device.IsConnected);

        // Without the setting no device connects (the unplugged one's own leaving may still be reported).
        bool connected = false;
        EventHandler<ConnectionChangedEventArgs> handler = (sender, e) => connected |= e.Action == DeviceAction.kConnected;
        MobileDeviceManager.Instance().ConnectionChanged += handler;
        Thread.Sleep(1000);
        MobileDeviceManager.Instance().ConnectionChanged -= handler;
        Assert.False(connected);

        InstallApplicationEventArgs last = null;
        Assert.False(device.InstallApplication(package, (sender, e) => last = e, null, null, null, true));
        Assert.Equal(InstallProgress.InstallFailed, last.InstallProgress);
    }

    [Fact]
    public void ReadsAPackageWithABinaryInfoPlist()
    {
        PackageInfo info = PackageInfoReader.GetPackageInfo(BuildPackage(NewFolder(), true), true);

        Assert.Equal("com.example.demo", info.Identifier);
        Assert.Equal("Demo", info.Name);
        Assert.Equal("1.2", info.Version);
        Assert.Equal("9.0", info.MinimumOSVersion);
        Assert.Equal(UIDeviceFamily.Universal, info.UIDeviceFamily);
        Assert.Equal("Example Ltd", info.ArtistName);
        Assert.Equal("6014", info.GenreId);
        Assert.Equal("buyer@example.com", info.AppleId);
        Assert.NotNull(info.iTunesArtwork);
        Assert.True(File.Exists(info.AppIconUrl));
    }

    private string NewFolder()
    {
        string folder = Path.Combine(root, Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        return folder;
    }

    internal static iPhoneDevice Connect(string folder)
    {
        NSDictionary values = new NSDictionary();
        values.Add("DeviceName", "Test iPhone");
        values.Add("UniqueDeviceID", "0123456789abcdef");
        values.Add("ProductType", "iPhone10,1");
        values.Add("ProductVersion", "12.4");
        PropertyListParser.SaveAsXml(values, new FileInfo(Path.Combine(folder, "device.plist")));
        iPhoneDevice device = null;
        ManualResetEventSlim connected = new ManualResetEventSlim();
        EventHandler<ConnectionChangedEventArgs> handler = (sender, e) =>
        {
            if (e.Action == DeviceAction.kConnected)
            {
                device = e.Device;
                connected.Set();
            }
        };
        MobileDeviceManager.Instance().ConnectionChanged += handler;
        Environment.SetEnvironmentVariable(Setting, folder);
        MobileDeviceManager.Instance().StartListen();
        Assert.True(connected.Wait(15000));
        MobileDeviceManager.Instance().ConnectionChanged -= handler;
        Assert.Equal("Test iPhone", device.DeviceName);
        return device;
    }

    internal static void Unplug(iPhoneDevice device)
    {
        Environment.SetEnvironmentVariable(Setting, null);
        for (int i = 0; i < 150 && device.IsConnected; i++)
        {
            Thread.Sleep(100);
        }
    }

    /// <summary>
    /// An .ipa of the app com.example.demo: Payload/Demo.app with Info.plist and Icon.png, and
    /// iTunesMetadata.plist and iTunesArtwork at the top.
    /// </summary>
    internal static string BuildPackage(string folder, bool binaryInfoPlist, bool iconsInDictionary = false)
    {
        NSDictionary info = new NSDictionary();
        info.Add("CFBundleIdentifier", "com.example.demo");
        info.Add("CFBundleName", "Demo");
        info.Add("CFBundleShortVersionString", "1.2");
        info.Add("MinimumOSVersion", "9.0");
        info.Add("UIDeviceFamily", new NSArray(new NSNumber(1), new NSNumber(2)));
        info.Add("CFBundleIconFiles", new NSArray(new NSString("Icon.png")));
        NSDictionary metadata = new NSDictionary();
        metadata.Add("artistName", "Example Ltd");
        metadata.Add("genreId", 6014);
        metadata.Add("appleId", "buyer@example.com");
        if (iconsInDictionary)
            metadata.Add("CFBundleIcons", new NSDictionary { { "CFBundlePrimaryIcon", new NSDictionary { { "CFBundleIconFiles", new NSArray(new NSString("Icon.png")) } } } });
        else
            metadata.Add("CFBundleIconFiles", new NSArray(new NSString("Icon.png")));
        string path = Path.Combine(folder, "Demo.ipa");
        using (ZipOutputStream zip = new ZipOutputStream(File.Create(path)))
        {
            AddEntry(zip, "Payload/Demo.app/Info.plist", binaryInfoPlist ? BinaryPropertyListWriter.WriteToArray(info) : System.Text.Encoding.UTF8.GetBytes(info.ToXmlPropertyList()));
            AddEntry(zip, "Payload/Demo.app/Icon.png", Png());
            AddEntry(zip, "iTunesMetadata.plist", System.Text.Encoding.UTF8.GetBytes(metadata.ToXmlPropertyList()));
            AddEntry(zip, "iTunesArtwork", Png());
        }
        return path;
    }

    private static void AddEntry(ZipOutputStream zip, string name, byte[] data)
    {
        zip.PutNextEntry(new ZipEntry(name));
        zip.Write(data, 0, data.Length);
        zip.CloseEntry();
    }

    private static byte[] Png()
    {
        using (Bitmap image = new Bitmap(8, 8))
        using (MemoryStream stream = new MemoryStream())
        {
            image.Save(stream, ImageFormat.Png);
            return stream.ToArray();
        }
    }
}
