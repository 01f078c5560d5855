using System;
using System.Windows.Forms;

/// <summary>
/// The example host: it plays the larger host program that opened the screens which nothing in
/// this program opens, and shows one of them on a file or folder.
/// </summary>
static class Program
{
    [STAThread]
    static int Main(string[] args)
    {
        Form form = args.Length == 2 ? Open(args[0], args[1]) : null;
        if (form == null)
        {
            Console.Error.WriteLine("usage: ScreenHost.exe <screen> <file or folder>\nscreens: ringtone-local <folder>");
            return 2;
        }
        Application.Run(form);
        return 0;
    }

    private static Form Open(string screen, string path)
    {
        switch (screen)
        {
            case "ringtone-local":
                // The local ring-tone page of an Android device lists the ring tones of its folder.
                quameVik.Core.CPath.DocumentsThemes = path;
                quameVik.frmAndroidRingtoneLocal page = new quameVik.frmAndroidRingtoneLocal();
                page.Load += (sender, e) => page.LoadRingtone();
                return page;
            default:
                return null;
        }
    }
}
