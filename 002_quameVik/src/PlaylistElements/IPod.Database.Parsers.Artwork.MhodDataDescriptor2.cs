/*
 * Holds the playlist list behind a header section. Read lets the base class read first and then
 * reads a PlaylistList. Write emits only that list, and ComputeSize adds the header section's
 * rubnRBotf value to the list size.
 */
using System.IO;

namespace PlaylistElements
{
    //This class is only a container for the playlist list
    internal class PlaylistContainer : SharePodLib.Parsers.BaseDatabaseElement
    {
        private d939SfHfCMy7Pn67AJu.HeaderSection header;
        private SharePodLib.Parsers.iTunesDB.PlaylistList playItems = null;

        internal PlaylistContainer(d939SfHfCMy7Pn67AJu.HeaderSection header)
        {
            this.header = header;
        }

        internal override void Read(SharePodLib.IPod pod, BinaryReader file)
        {
            base.Read(pod, file);

            // playItems is null until Read runs, so Write, ComputeSize and GetPlaylists rely on
            // Read having been called.
            playItems = new SharePodLib.Parsers.iTunesDB.PlaylistList();
            playItems.Read(pod, file);
        }

        internal override void Write(BinaryWriter file)
        {
            playItems.Write(file);
        }

        internal override int ComputeSize()
        {
            // The header section's rubnRBotf value is added to the list size.
            return header.rubnRBotf() + playItems.ComputeSize();
        }

        internal SharePodLib.Parsers.iTunesDB.PlaylistList GetPlaylists()
        {
            return playItems;
        }
    }
}
