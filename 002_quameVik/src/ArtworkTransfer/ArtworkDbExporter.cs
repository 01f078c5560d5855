/*
 * Makes a copy of the device's iTunesSD file and rebuilds that file. CopyArtworkFile copies the
 * file only when the device reports that it exists. WriteArtworkFile recreates the file from the
 * track list element.
 */
namespace ArtworkTransfer {
    class ArtworkDbExporter {
        private SharePodLib.IPod _iPod;
        private TrackElements.TrackListElement _trackList;
        public void CopyArtworkFile() {
            string path = this._iPod.FileSystem.iPath.iTunesSDFolder;
            if(this._iPod.FileSystem.Exists(this._iPod.MobileAfcHandle, path)) {
                // The copy is named with the original path plus a suffix from the string table,
                // and any earlier copy is overwritten.
                System.IO.File.Copy(path, path + ResourceStrings.StringTable.fPWJxQAdM(529812), true);
            }
        }
        public void WriteArtworkFile() {
            // The cast throws InvalidCastException if iPath is not an iPhonePath.
            string path = ((quameVik.Device.iPhonePath)this._iPod.FileSystem.iPath).iTunesSDFolder;
            // FileMode.Create truncates an existing file, so the whole file is rewritten on every
            // call.
            using(System.IO.FileStream stream = new System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.Write)) {
                System.IO.BinaryWriter writer = new System.IO.BinaryWriter(stream);
                // The stream is closed on every path, including when Write throws.
                this._trackList.Write(writer);
                writer.Flush();
                writer.Close();
            }
        }
    }
}
