using System.Drawing;
using static quameVik.Components.My.Resources.Resources;

namespace quameVik.PkgInstaller.My.Resources
{
    /// <summary>
    /// The installer windows' images. The shipped images are not part of the source, so each is a
    /// blank placeholder of a plausible size, filled with one plain colour: a button's strip holds
    /// one frame per state side by side (normal, hover, down, disabled); the install states are
    /// told apart by their colour (waiting grey, done green, failed red).
    /// </summary>
    internal static partial class Resources
    {
        internal static Bitmap btn_4_blue { get { return Blank(140, 27, 4, Color.SteelBlue); } }
        internal static Bitmap btn_4_white { get { return Blank(117, 27, 4, Color.White); } }
        internal static Bitmap btn_min { get { return Blank(24, 24, 3, Color.Gray); } }
        internal static Bitmap btn_close { get { return Blank(24, 24, 3, Color.Gray); } }
        internal static Bitmap btn_checked { get { return Blank(16, 16, 1, Color.SteelBlue); } }
        internal static Bitmap btn_unchecked { get { return Blank(16, 16, 1, Color.White); } }
        internal static Bitmap btn_error_input { get { return Blank(16, 16, 1, Color.Gray); } }
        internal static Bitmap frm_bg_state { get { return Blank(630, 827, 1, Color.SlateGray); } }
        internal static Bitmap pkginstaller_icon { get { return Blank(72, 72, 1, Color.Gray); } }
        internal static Bitmap app_icon_noapp { get { return Blank(72, 72, 1, Color.Gray); } }
        internal static Bitmap app_progress_value { get { return Blank(8, 17, 1, Color.SteelBlue); } }
        internal static Bitmap PkgInstall_IconiPhone { get { return Blank(16, 16, 1, Color.White); } }
        internal static Bitmap PkgInstall_IconiPad { get { return Blank(16, 16, 1, Color.White); } }
        internal static Bitmap PkgInstall_IconiPhones { get { return Blank(16, 16, 1, Color.White); } }
        internal static Bitmap PkgInstall_Help { get { return Blank(19, 20, 1, Color.Gray); } }
        internal static Bitmap PkgInstall_InstallWaiting { get { return Blank(16, 16, 1, Color.LightGray); } }
        internal static Bitmap PkgInstall_Successed { get { return Blank(16, 16, 1, Color.Green); } }
        internal static Bitmap PkgInstall_installError { get { return Blank(16, 16, 1, Color.Red); } }
        internal static Bitmap ipaInstall_Successed_big { get { return Blank(20, 20, 1, Color.Green); } }
        internal static Bitmap ipaInstall_installError_big { get { return Blank(20, 20, 1, Color.Red); } }
    }
}
