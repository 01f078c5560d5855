/*
 * Holds database elements for tracks and playlists. TrackListElement can only be written: it
 * writes a header of count, opaque bytes and header size in iTunesSD format, then one record per
 * device track. Its Read and GetSize always throw. PlaylistListElement wraps a playlist list and
 * passes reading and writing to that list.
 */
namespace TrackElements {
    class TrackListElement : SharePodLib.Parsers.BaseDatabaseElement {
        private int _trackCount;
        private byte[] _unknown1;
        private byte[] _unknown2;
        internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader) {
            throw new System.Exception(ResourceStrings.StringTable.fPWJxQAdM(529834));
        }
        internal override void Write(System.IO.BinaryWriter writer) {
            writer.Write(SharePodLib.Parsers.Helpers.IntToITunesSDFormat(this._trackCount));
            writer.Write(this._unknown1);
            writer.Write(SharePodLib.Parsers.Helpers.IntToITunesSDFormat(_headerSize));
            writer.Write(this._unknown2);
            // The header count comes from _trackCount, but the records come from every track in
            // _iPod.Tracks, so the two must be kept in step.
            foreach(SharePodLib.Parsers.iTunesDB.Track track in _iPod.Tracks.Items){
                Records.TrackRecord record = new Records.TrackRecord(track);
                record.Write(writer);
            }
        }
        internal override int GetSize() {
            throw new System.Exception(ResourceStrings.StringTable.fPWJxQAdM(529924));
        }
    }
}
namespace PlaylistElements {
    class PlaylistListElement : SharePodLib.Parsers.BaseDatabaseElement {
        private HvxhROD3Jg8S6eefb2R.DataChunk _headerChunk;
        private SharePodLib.Parsers.iTunesDB.PlaylistList _playlists;

        internal PlaylistListElement(HvxhROD3Jg8S6eefb2R.DataChunk headerChunk) {
            _headerChunk = headerChunk;
        }

        internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader) {
            base.Read(iPod, reader);
            this._playlists = new SharePodLib.Parsers.iTunesDB.PlaylistList();
            // base.Read runs first, so the playlist list reads from wherever the base element
            // leaves the reader.
            this._playlists.Read(iPod, reader);
        }
        internal override void Write(System.IO.BinaryWriter writer) {
            // Only the playlists are written, although GetSize also counts the header chunk.
            this._playlists.Write(writer);
        }
        internal override int GetSize() {
            return this._headerChunk.FOmJ0NZk0() + this._playlists.GetSize();
        }
        internal SharePodLib.Parsers.iTunesDB.PlaylistList GetPlaylists() {
            return this._playlists;
        }
    }
}
