using System;
using System.Drawing;
using System.Windows.Forms;
using quameVik.Components;

/// <summary>
/// Plays the larger host program for the screens that nothing in this program opens: given a
/// screen's name and its file(s), it creates that screen from the project's classes and shows it.
///   ScreenHost viewer a.png b.jpg   the picture viewer on the pictures given
///   ScreenHost ringtone-local dir   the local ring-tone page of an Android device on a folder
/// </summary>
internal static class Program
{
    [STAThread]
    private static int Main(string[] args)
    {
        if (args.Length < 2)
        {
            Console.Error.WriteLine("usage: ScreenHost viewer picture... | ScreenHost ringtone-local folder");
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
}
