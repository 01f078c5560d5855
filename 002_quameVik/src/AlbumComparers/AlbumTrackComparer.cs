/*
 * Orders tracks by album name, then by track number, then by title, consulting each later key only
 * when the earlier ones tie. The static helpers just read fields off a Track passed as object, and
 * the constructor calls a startup helper.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace AlbumComparers
{
    internal class AlbumTrackComparer : IComparer<Track>
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public int Compare(Track x, Track y)
        {
            // A null album on either track is treated as empty.
            int num = (x.Album ?? string.Empty).CompareTo((string)GetAlbumObject(y) ?? string.Empty);
            if (num != 0)
            {
                return num;
            }
            // On an album tie, the track number decides: for tracks 2 and 5 on the same album,
            // this returns a negative value, so track 2 sorts first.
            num = x.TrackNumber.CompareTo(y.TrackNumber);
            if (num != 0)
            {
                return num;
            }
            return ((string)GetTitleObject(x) ?? string.Empty).CompareTo(y.Title ?? string.Empty);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public AlbumTrackComparer()
        {
            InitializeComparer();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetAlbumObject(object track)
        {
            return ((Track)track).Album;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetTitleObject(object track)
        {
            return ((Track)track).Title;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InitializeComparer()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }
    }
}
