using System;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Claunia.PropertyList;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.CoreFoundation;
using quameVik.PkgInstaller;
using Xunit;
using Images = quameVik.PkgInstaller.My.Resources.Resources;

/// <summary>
/// The iPhone package window: the packages it lists and their install onto the stand-in iPhone
/// (STANDIN_IPHONE_DIR, shared with iPhoneDeviceTests, so these run in its collection).
/// </summary>
[Collection("Stand-in iPhone")]
public class PkgInfoFormTests : IDisposable
{
    private const string Setting = "STANDIN_IPHONE_DIR";
    private readonly string root = Path.Combine(Path.GetTempPath(), "pkginfo-tests", Guid.NewGuid().ToString("N"));

    public PkgInfoFormTests()
    {
        Directory.CreateDirectory(root);
    }

    public void Dispose()
    {
        Environment.SetEnvironmentVariable(Setting, null);
        Directory.Delete(root, true);
    }

    [Fact]
    public void ListsTheIPhonePackagesItIsGivenWithTheirDetails()
    {
        string package = iPhoneDeviceTests.BuildPackage(root, false);
        using (PkgInfoForm form = new PkgInfoForm())
        {
            form.Show();
            form.ProcessAutoInstallArgs(package);
            // An Android package is not the iPhone window's.
            form.ProcessAutoInstallArgs(Path.Combine(root, "other.apk"));
            Application.DoEvents();

            Assert.Equal(1, form.packageGrid.Rows.Count);
            Assert.Equal("Demo V1.2", form.packageGrid.Rows[0].Cells[form.colName.Index].Value);
            Assert.Equal("Demo", form.labIPAName.Text);
            Assert.Equal("1.2", form.lblVersionValue.Text);
            Assert.Equal(Utility.FormatFileSize(new FileInfo(package).Length), form.lblSizeValue.Text);
            Assert.Equal(SoftManageDB.GetInstance().Get_GenreText_by_GenreId("6014", form.Language.CurrentLanguage), form.lblTypeValue.Text);
            Assert.Equal("Example Ltd", form.lblArtistNameValue.Text);
            Assert.Equal("buyer@example.com", form.lblByerValue.Text);
            // the texts of the language keys, with the package's minimum iOS put in
            Assert.Contains("9.0", form.lblMinOSVersionValue.Text);
            Assert.NotEqual("Package_DeviceType_4", form.lblDeviceTypeValue.Text);
            Assert.Equal("Demo", form.labIPAName1.Text);
            Assert.Equal("buyer@example.com", form.lblByerValue1.Text);
        }
    }

    [Fact]
    public void InstallsEveryFittingPackageOntoTheDeviceAndForgetsTheDeviceWhenUnplugged()
    {
        string phone = Path.Combine(root, "phone");
        Directory.CreateDirectory(phone);
        NSDictionary values = new NSDictionary { { "DeviceName", "Test iPhone" }, { "UniqueDeviceID", "fedcba9876543210" }, { "ProductType", "iPhone10,1" }, { "ProductVersion", "12.4" } };
        PropertyListParser.SaveAsXml(values, new FileInfo(Path.Combine(phone, "device.plist")));
        using (PkgInfoForm form = new PkgInfoForm())
        {
            form.Show();
            form.ProcessAutoInstallArgs(iPhoneDeviceTests.BuildPackage(root, false));
            form.ProcessAutoInstallArgs(Variant("PadOnly", "com.example.pad", 2, "9.0"));
            form.ProcessAutoInstallArgs(Variant("TooNew", "com.example.new", 1, "13.1"));
            Environment.SetEnvironmentVariable(Setting, phone);
            Assert.True(PumpUntil(() => form.btnDevice1.Visible));

            typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form.btnDevice1, new object[] { EventArgs.Empty });
            Assert.True(PumpUntil(() => !IsStatus(form, 2, Images.PkgInstall_InstallWaiting)));

            // The universal app goes on; the iPad app does not fit an iPhone, the other needs iOS 13.1.
            Assert.True(File.Exists(Path.Combine(phone, "Applications", "com.example.demo", "Demo.ipa")));
            Assert.True(IsStatus(form, 0, Images.PkgInstall_Successed));
            Assert.False(Directory.Exists(Path.Combine(phone, "Applications", "com.example.pad")));
            Assert.True(IsStatus(form, 1, Images.PkgInstall_installError));
            Assert.False(Directory.Exists(Path.Combine(phone, "Applications", "com.example.new")));
            Assert.True(IsStatus(form, 2, Images.PkgInstall_installError));

            Environment.SetEnvironmentVariable(Setting, null);
            Assert.True(PumpUntil(() => !form.btnDevice1.Visible));
        }
    }

    private static bool IsStatus(PkgInfoForm form, int row, Bitmap image)
    {
        Bitmap shown = (Bitmap)form.packageGrid.Rows[row].Cells[form.colStatus.Index].Value;
        return shown.GetPixel(0, 0) == image.GetPixel(0, 0);
    }

    private static bool PumpUntil(Func<bool> done)
    {
        for (int i = 0; i < 300 && !done(); i++)
        {
            Application.DoEvents();
            Thread.Sleep(50);
        }
        return done();
    }

    /// <summary>The test package under another name, with another bundle id, device family and minimum iOS.</summary>
    private string Variant(string name, string identifier, int family, string minimumOS)
    {
        string folder = Path.Combine(root, name);
        string path = Path.Combine(root, name + ".ipa");
        File.Move(iPhoneDeviceTests.BuildPackage(Directory.CreateDirectory(folder).FullName, false), path);
        NSDictionary info = new NSDictionary { { "CFBundleIdentifier", identifier }, { "CFBundleName", name }, { "CFBundleShortVersionString", "1.0" }, { "MinimumOSVersion", minimumOS }, { "UIDeviceFamily", new NSArray(new NSNumber(family)) } };
        using (ZipFile zip = new ZipFile(path))
        {
            zip.BeginUpdate();
            zip.Add(new Data(System.Text.Encoding.UTF8.GetBytes(info.ToXmlPropertyList())), "Payload/Demo.app/Info.plist");
            zip.CommitUpdate();
        }
        return path;
    }

    private class Data : IStaticDataSource
    {
        private readonly byte[] bytes;
        public Data(byte[] bytes) { this.bytes = bytes; }
        public Stream GetSource() { return new MemoryStream(bytes); }
    }
}
