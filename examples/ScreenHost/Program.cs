using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.AppUnion;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Device;

/// <summary>
/// Plays the larger host program for the screens that nothing in this program opens: given a
/// screen's name and its file(s), it creates that screen from the project's classes and shows it.
///   ScreenHost viewer a.png b.jpg   the picture viewer on the pictures given
///   ScreenHost ringmaker a.mp3      the iPhone ring-tone maker on the music file
///   ScreenHost ringmaker-android a.mp3   the Android ring-tone maker on the music file
///   ScreenHost ringtone-local dir   the local ring-tone page of an Android device on a folder
/// </summary>
internal static class Program
{
    private class Host : IApplication
    {
        public LanguageInterface Language { get; } = new LanguageInterface();
    }

    [STAThread]
    private static int Main(string[] args)
    {
        if (args.Length < 2)
        {
            Console.Error.WriteLine("usage: ScreenHost viewer picture... | ringmaker music | ringmaker-android music | ringtone-local folder");
            return 2;
        }
        Application.EnableVisualStyles();
        Form screen;
        switch (args[0])
        {
            case "viewer":
                tbImageViewForm viewer = new tbImageViewForm(null, MainButtonType.Download, ToolBarButtonType.None);
                for (int i = 1; i < args.Length; i++)
                {
                    viewer.AddImage(args[i], Image.FromFile(args[i]));
                }
                viewer.ImageKey = args[1];
                viewer.imageSaveRequested += (s, e) => Console.WriteLine("imageSaveRequested: {0}x{1}", e.Image.Width, e.Image.Height);
                viewer.imageSelected += (s, e) => Console.WriteLine("imageSelected: {0} {1}x{2}", e.Tag, e.Image.Width, e.Image.Height);
                screen = viewer;
                break;
            case "ringmaker":
                RingMakerForm ringMaker = new RingMakerForm(FirstiPhone());
                ringMaker.Shown += delegate { ringMaker.LoadMusicFile(args[1]); };
                screen = ringMaker;
                break;
            case "ringmaker-android":
                RingMakerFormAndroid androidMaker = new RingMakerFormAndroid(new Host(), FirstAndroidPhone());
                androidMaker.Shown += delegate { androidMaker.LoadMusicFile(args[1]); };
                screen = androidMaker;
                break;
            case "ringtone-local":
                quameVik.Core.CPath.DocumentsThemes = args[1];
                quameVik.frmAndroidRingtoneLocal page = new quameVik.frmAndroidRingtoneLocal();
                page.Load += (s, e) => page.LoadRingtone();
                screen = page;
                break;
            default:
                Console.Error.WriteLine("unknown screen: " + args[0]);
                return 2;
        }
        Application.Run(screen);
        return 0;
    }

    // The iPhone that connects first, or null when none does within 5 s.
    private static iPhoneDevice FirstiPhone()
    {
        iPhoneDevice phone = null;
        ManualResetEvent connected = new ManualResetEvent(false);
        MobileDeviceManager.Instance().ConnectionChanged += (sender, e) =>
        {
            if (e.Action == DeviceAction.kConnected && phone == null)
            {
                phone = e.Device;
                connected.Set();
            }
        };
        MobileDeviceManager.Instance().StartListen();
        connected.WaitOne(5000);
        return phone;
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
