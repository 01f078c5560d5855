/*
 * Holds an AlbumList loaded from a binary reader: Read consumes the base element, then the list
 * from the same reader position, and GetHeaderKey reports the size of the DataChunk passed to the
 * constructor.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace ITunesDatabase
{
    internal class AlbumListContainer : BaseDatabaseElement
    {
        DataChunk mDataChunk;
        AlbumList mAlbumList;

        internal AlbumListContainer(DataChunk dataChunk)
        {
            mDataChunk = dataChunk;
        }

        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);

            // The list stays null until Read runs, so Write and GetAlbumList must only be called
            // after Read.
            mAlbumList = new AlbumList(ipod);
            mAlbumList.Read(ipod, reader);
        }

        internal override void Write(BinaryWriter Writer)
        {
            // Only the album list is written here; nothing from the base element is written.
            mAlbumList.Write(Writer);            
        }

        internal override int GetHeaderKey()
        {
            return mDataChunk.CalculateSize();
        }

        internal AlbumList GetAlbumList() { return mAlbumList; }
    }
}
