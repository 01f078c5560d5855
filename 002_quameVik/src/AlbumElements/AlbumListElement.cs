/*
 * Wraps an album list as a database element. Read lets the base class read its own part first and
 * then fills an AlbumList from the same reader, and Write passes the writer to that list alone.
 * G5av127DYS returns whatever the DatabaseFile given at construction reports through qVAbXxD1m,
 * not anything taken from the albums. Read must run before Write or GetAlbums, since albums is
 * null until then.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using DatabaseFiles;

namespace AlbumElements
{
    internal class AlbumListElement : BaseDatabaseElement
    {
        private DatabaseFile databaseFile;
        private AlbumList albums;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public AlbumListElement(DatabaseFile file)
        {
            databaseFile = file;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);
            // Each Read builds a fresh list, so reading twice drops the albums from the earlier
            // read.
            albums = new AlbumList(ipod);
            albums.Read(ipod, reader);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            albums.Write(writer);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int G5av127DYS()
        {
            return databaseFile.qVAbXxD1m();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal AlbumList GetAlbums()
        {
            return albums;
        }
    }
}
