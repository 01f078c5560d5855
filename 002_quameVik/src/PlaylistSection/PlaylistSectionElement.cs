/*
 * Wraps a playlist list read from the database stream, together with a data chunk passed in at
 * construction. Read must run before Write, Pm7WrqOLqC or GetPlaylists, because only Read creates
 * the list those methods use.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace PlaylistSection
{
    internal class PlaylistSectionElement : BaseDatabaseElement
    {
        private HvxhROD3Jg8S6eefb2R.DataChunk _chunk;
        private PlaylistList _playlists;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal PlaylistSectionElement(HvxhROD3Jg8S6eefb2R.DataChunk chunk)
        {
            _chunk = chunk;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod pod, BinaryReader reader)
        {
            base.Read(pod, reader);
            // A new list is created on each call, so a repeated Read replaces the earlier
            // playlists instead of adding to them.
            _playlists = new PlaylistList();
            _playlists.Read(pod, reader);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            _playlists.Write(writer);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int Pm7WrqOLqC()
        {
            // The size is the chunk's FOmJ0NZk0 value plus the list's own size, so values of 40
            // and 1000 give 1040.
            return _chunk.FOmJ0NZk0() + _playlists.Pm7WrqOLqC();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal PlaylistList GetPlaylists()
        {
            return _playlists;
        }
    }
}
