/*
 * Wraps a playlist list as a database element. Read lets the base class read its part and then
 * fills a new PlaylistList from the same reader, and Write hands the writer to that list alone.
 * G5av127DYS adds the DatabaseFile's bbr() value to the list's own G5av127DYS result. Read has to
 * run before Write, G5av127DYS or GetPlaylists, because playlists is null until then.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace PlaylistElements
{
    internal class PlaylistListElement : BaseDatabaseElement
    {
        private DatabaseFiles.DatabaseFile databaseFile;
        private PlaylistList playlists;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal PlaylistListElement(DatabaseFiles.DatabaseFile file)
        {
            databaseFile = file;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);
            // Every Read replaces the previous list.
            playlists = new PlaylistList();
            playlists.Read(ipod, reader);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            playlists.Write(writer);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int G5av127DYS()
        {
            return databaseFile.bbr() + playlists.G5av127DYS();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal PlaylistList GetPlaylists()
        {
            return playlists;
        }
    }
}
