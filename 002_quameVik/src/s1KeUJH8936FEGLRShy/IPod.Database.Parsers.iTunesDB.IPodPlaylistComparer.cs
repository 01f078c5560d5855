/*
 * Orders playlists so that master playlists come first, then by name.
 */
namespace s1KeUJH8936FEGLRShy
{
    using System;
    using System.Collections.Generic;
    using SharePodLib.Parsers.iTunesDB;

    internal class IPodPlaylistComparer : IComparer<Playlist>
    {
        public int Compare(Playlist x, Playlist y)
        {
            if (x.IsMaster != y.IsMaster)
            {
                // If x is master and y is not, false.CompareTo(true) gives -1, so x sorts first.
                return y.IsMaster.CompareTo(x.IsMaster);
            }
            return x.Name.CompareTo(y.Name);
        }
    }
}
