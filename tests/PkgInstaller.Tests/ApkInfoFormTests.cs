using System;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.PkgInstaller;
using Xunit;

public class ApkInfoFormTests
{
    /// <summary>A folder that the stand-in adb plays as a phone running Android 4.4.2.</summary>
    private static string NewPhone(out string folder)
    {
        folder = Path.Combine(Path.GetTempPath(), "ApkInfoFormTests" + Guid.NewGuid().ToString("N"));
        string phone = Path.Combine(folder, "phone");
        Directory.CreateDirectory(Path.Combine(phone, "system"));
        File.WriteAllText(Path.Combine(phone, "system", "build.prop"), "ro.product.model=Tiny Phone\nro.build.version.release=4.4.2\n");
        Environment.SetEnvironmentVariable("PKGINSTALLER_ADB", AndroidTests.StandInAdb());
        return phone;
    }

    private static bool Done(Thread thread)
    {
        return thread == null || (thread.ThreadState & ThreadState.Stopped) != 0;
    }

    private static bool PumpUntil(Func<bool> condition)
    {
        DateTime end = DateTime.Now.AddSeconds(15);
        while (!condition() && DateTime.Now < end)
        {
            Application.DoEvents();
            Thread.Sleep(20);
        }
        return condition();
    }

    private static tbDataGridViewProgressCell Progress(DataGridViewRow row)
    {
        return (tbDataGridViewProgressCell)row.Cells[2];
    }

    [Fact]
    public void TheWindowShowsTheApkAndInstallsItOnThePhoneWhoseButtonIsClickedThenAPackageHandedOnAfterwards()
    {
        string folder, phone = NewPhone(out folder);
        string apk = AndroidTests.MakeApk(Path.Combine(folder, "tiny.apk"), true);
        string later = AndroidTests.MakeApk(Path.Combine(folder, "later.apk"), true);
        AndroidDeviceMonitor monitor = AndroidDeviceMonitor.Instance();
        try
        {
            using (ApkInfoForm form = new ApkInfoForm())
            {
                form.Show();
                form.ProcessAutoInstallArgs(apk);
                Application.DoEvents();
                Assert.Equal(1, form.deviceGrid.Rows.Count);
                Assert.Equal("Tiny App", form.labIPAName1.Text);
                Assert.Equal("1.2", form.lblVersionValue1.Text);
                Assert.Contains(global::Android.AndroidAppPermissionTranslator.PermissonDesp("android.permission.CAMERA"), form.txtPermission.Text);

                Environment.SetEnvironmentVariable("ADB_STANDIN_PHONE", phone);
                Assert.True(PumpUntil(() => form.btnDevice1.Visible && form.btnDevice1.Enabled));
                typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form.btnDevice1, new object[] { EventArgs.Empty });
                DataGridViewRow row = form.deviceGrid.Rows[0];
                Assert.True(PumpUntil(() => Progress(row).Value == 100));
                Assert.Equal("", Progress(row).tbInstallFailedText);
                Assert.True(File.Exists(Path.Combine(phone, "mnt", "asec", "tiny.apk")));
                Assert.True(PumpUntil(() => form.TimerCloseForm.Enabled));

                // all went well, so the window counts down to closing; a package handed on by a second start
                // stops that and goes to the same phone, the grid now showing both
                form.ProcessAutoInstallArgs(later);
                Assert.Equal(2, form.deviceGrid.Rows.Count);
                Assert.True(PumpUntil(() => Progress(form.deviceGrid.Rows[1]).Value == 100));
                Assert.True(File.Exists(Path.Combine(phone, "mnt", "asec", "later.apk")));
                // the window stays until its install threads are done with it
                Assert.True(PumpUntil(() => Done(form.installThread) && Done(form.rowThread)));
            }
        }
        finally
        {
            AndroidTests.Unplug();
        }
    }

    [Fact]
    public void APackageGoesWhereItsViewsRadioButtonsSayAndOnlyToAPhoneWithItsMinimumVersion()
    {
        string folder, phone = NewPhone(out folder);
        Environment.SetEnvironmentVariable("ADB_STANDIN_PHONE", phone);
        AndroidDevice device = new AndroidDevice("standin-phone");
        try
        {
            using (ApkInfoForm form = new ApkInfoForm())
            {
                // one package: the large view's choice, here the phone's own memory
                form.ProcessAutoInstallArgs(AndroidTests.MakeApk(Path.Combine(folder, "one.apk"), true));
                form.rbInstallOnSystem.Checked = true;
                Assert.True(form.InstallPackageRow(form.deviceGrid.Rows[0], device));
                Assert.True(File.Exists(Path.Combine(phone, "data", "app", "one.apk")));
                Assert.False(File.Exists(Path.Combine(phone, "mnt", "asec", "one.apk")));

                // several packages: the grid view's choice, the SD card unless changed
                form.ProcessAutoInstallArgs(AndroidTests.MakeApk(Path.Combine(folder, "two.apk"), true));
                Assert.True(form.InstallPackageRow(form.deviceGrid.Rows[1], device));
                Assert.True(File.Exists(Path.Combine(phone, "mnt", "asec", "two.apk")));

                // a package that needs a later Android than the phone's is not installed, and its row says why not
                DataGridViewRow row = form.deviceGrid.Rows[0];
                ((PackageInfo)row.Tag).MinimumOSVersion = "5.0";
                Assert.False(form.InstallPackageRow(row, device));
                Assert.NotEqual("", Progress(row).tbInstallFailedText);
                Assert.False(File.Exists(Path.Combine(phone, "mnt", "asec", "one.apk")));
                ((PackageInfo)row.Tag).MinimumOSVersion = "4.4";
                Assert.True(form.InstallPackageRow(row, device));
                Assert.True(File.Exists(Path.Combine(phone, "mnt", "asec", "one.apk")));
            }
        }
        finally
        {
            AndroidTests.Unplug();
        }
    }
}
