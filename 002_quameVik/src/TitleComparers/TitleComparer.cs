/*
 * Orders tracks by title alone, using the culture-sensitive String.CompareTo, and the constructor
 * calls a startup helper.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace TitleComparers
{
    internal class TitleComparer : IComparer<Track>
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int Compare(Track x, Track y)
        {
            // Titles are not replaced with empty here, and a null title on y ranks below any
            // non-null title on x.
            int num = ((string)GetTitleObject(x)).CompareTo(y.Title);
            return num;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public TitleComparer()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetTitleObject(object track)
        {
            return ((Track)track).Title;
        }
    }
}
