// The example that plays the host program for the screens that nothing in the program opens: given
// a screen's name and a file, it creates that screen from the program's classes and shows it.
using System;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.AppUnion;
using quameVik.CoreFoundation;

static class ScreenHost
{
    private class Host : IApplication
    {
        public LanguageInterface Language { get; } = new LanguageInterface();
    }

    [STAThread]
    private static int Main(string[] args)
    {
        string screen = args.Length == 2 ? args[0] : null;
        Form form;
        switch (screen)
        {
            case "ringmaker":
                RingMakerForm ringMaker = new RingMakerForm(null);
                ringMaker.Shown += delegate { ringMaker.LoadMusicFile(args[1]); };
                form = ringMaker;
                break;
            case "ringmaker-android":
                RingMakerFormAndroid androidMaker = new RingMakerFormAndroid(new Host(), FirstAndroidPhone());
                androidMaker.Shown += delegate { androidMaker.LoadMusicFile(args[1]); };
                form = androidMaker;
                break;
            default:
                Console.Error.WriteLine("usage: ScreenHost.exe ringmaker|ringmaker-android FILE");
                return 2;
        }
        Application.Run(form);
        return 0;
    }

    // The Android phone that adb lists first, or null when none is connected.
    private static AndroidDevice FirstAndroidPhone()
    {
        AndroidDevice phone = null;
        ManualResetEvent listed = new ManualResetEvent(false);
        AndroidDeviceMonitor monitor = AndroidDeviceMonitor.Instance();
        monitor.DeviceConnected += (sender, e) => phone = phone ?? e.Device;
        monitor.DeviceListed += (sender, e) => listed.Set();
        monitor.StartListen();
        listed.WaitOne(10000);
        return phone;
    }
}
