/*
 * Orders tracks by sort artist, then album, then track number, then title, going on to the next
 * key only when the previous one ties. Missing strings sort as empty, so a track with no artist
 * comes before any track that has one. String keys use string.CompareTo, which compares by the
 * current culture.
 */
using System.Collections.Generic;
using SharePodLib.Parsers.iTunesDB;

namespace TrackSorting
{
    internal class TrackComparer : IComparer<Track>
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public int Compare(Track first, Track second)
        {
            // A null on either track counts as empty.
            string artist = first.SortArtist;
            if (artist == null)
            {
                artist = string.Empty;
            }
            int result = artist.CompareTo(second.SortArtist ?? string.Empty);
            if (result != 0)
            {
                return result;
            }
            string album = first.Album;
            if (album == null)
            {
                album = string.Empty;
            }
            result = album.CompareTo(second.Album ?? string.Empty);
            if (result != 0)
            {
                return result;
            }
            int trackNumber = first.TrackNumber;
            // Track numbers compare as integers, so track 2 sorts before track 10.
            result = trackNumber.CompareTo(second.TrackNumber);
            if (result != 0)
            {
                return result;
            }
            string title = first.Title;
            if (title == null)
            {
                title = string.Empty;
            }
            result = title.CompareTo(second.Title ?? string.Empty);
            return result;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public TrackComparer()
        {
        }
    }
}
