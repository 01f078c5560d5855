using System.Drawing;
using static quameVik.Components.My.Resources.Resources;

namespace quameVik.AppUnion.Properties
{
    /// <summary>
    /// The ring makers' images. None ships: each is a blank placeholder of a plausible size, the
    /// white button white and the others clear. A strip holds one frame per state side by side.
    /// </summary>
    internal class Resources
    {
        internal static Bitmap u_btn_4_white { get { return Blank(60, 27, 4, Color.White); } }
        internal static Bitmap u_btn_3_close { get { return new Bitmap(3 * 24, 24); } }
        internal static Bitmap btn_selectmusic_4 { get { return new Bitmap(4 * 16, 16); } }
        internal static Bitmap icon_music_100 { get { return new Bitmap(100, 100); } }
        internal static Bitmap u_safecenter_topbg { get { return new Bitmap(608, 33); } }
        internal static Bitmap pnl_bg_navigation { get { return new Bitmap(608, 33); } }
        internal static Bitmap u_formbg { get { return new Bitmap(610, 444); } }
        internal static Bitmap frm_bg_state { get { return new Bitmap(610, 444); } }
        internal static Bitmap quameVik { get { return new Bitmap(32, 32); } }
    }
}
