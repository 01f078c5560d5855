/*
 * Wraps a playlist list as a database element: Read lets the base read first, then builds a
 * PlaylistList from the same reader; Write emits only that list, and GetSize adds its size to a
 * value from the constructor's data chunk.
 */
namespace Playlists
{
    class PlaylistListElement : SharePodLib.Parsers.BaseDatabaseElement
    {
        HvxhROD3Jg8S6eefb2R.DataChunk dataChunk;
        SharePodLib.Parsers.iTunesDB.PlaylistList playlistList;

        internal PlaylistListElement(HvxhROD3Jg8S6eefb2R.DataChunk dataChunk)
        {
            this.dataChunk = dataChunk;
        }

        internal override void Read(SharePodLib.IPod ipod, System.IO.BinaryReader reader)
        {
            base.Read(ipod, reader);
            // playlistList stays null until Read runs, so Write, GetSize and GetPlaylistList need
            // Read first.
            playlistList = new SharePodLib.Parsers.iTunesDB.PlaylistList();
            playlistList.Read(ipod, reader);
        }

        internal override void Write(System.IO.BinaryWriter writer)
        {
            playlistList.Write(writer);
        }

        internal override int GetSize()
        {
            return dataChunk.FOmJ0NZk0() + playlistList.GetSize();
        }

        internal SharePodLib.Parsers.iTunesDB.PlaylistList GetPlaylistList()
        {
            return playlistList;
        }

        internal static void RunStartup()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }
    }
}
