/*
 * Orders tracks by sort artist, then album, then track number, then title, moving to the next key
 * only on a tie. Small static helpers read the fields and compare the strings, and the constructor
 * calls a startup helper.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace SortComparers
{
    internal class SortArtistComparer : IComparer<Track>
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int Compare(Track x, Track y)
        {
            // When this static check returns true, every pair compares equal, so a sort using this
            // comparer follows no field at all.
            if (ResourceStrings.StringTable.vLN4BZIRx(4544))
            {
                return 0;
            }
            // A null sort artist on either track is treated as empty.
            string text = x.SortArtist ?? string.Empty;
            int num = CompareStrings(text, GetSortArtistObject(y) ?? string.Empty);
            if (num != 0)
            {
                return num;
            }
            num = (x.Album ?? string.Empty).CompareTo(y.Album ?? string.Empty);
            if (num != 0)
            {
                return num;
            }
            // Within one artist and album, track 3 precedes track 10 because the numbers compare
            // as integers, not as text.
            num = x.TrackNumber.CompareTo(y.TrackNumber);
            if (num != 0)
            {
                return num;
            }
            return ((string)GetTitleOnly(x) ?? string.Empty).CompareTo(y.Title ?? string.Empty);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public SortArtistComparer()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetSortArtistObject(object track)
        {
            return ((Track)track).SortArtist;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int CompareStrings(object first, object second)
        {
            return ((string)first).CompareTo((string)second);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetTitleOnly(object track)
        {
            return ((Track)track).Title;
        }
    }
}
