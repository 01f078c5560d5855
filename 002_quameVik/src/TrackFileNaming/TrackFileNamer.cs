/*
 * Chooses unused file paths and hands out counters for items placed on a device.
 * BuildUniqueFileName picks a base folder by media type, then builds either a short GUID-based
 * name or, for voice memos, an artist-and-title name with a numeric suffix. Either way, it probes
 * the device file system until it finds a path that does not exist. The counter methods
 * pre-increment per-instance fields, and ReserveNextImageId returns the artwork database's next
 * image id while advancing it. The static members are casting wrappers over device, track,
 * playlist and artwork calls.
 */
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;
using SharePodLib.Parsers.iTunesDB;
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using quameVik.Device;
using ResourceStrings;

namespace TrackFileNaming
{
    class TrackFileNamer
    {
        /// <summary>
        /// The counters start at 0, so the first call to each counter method returns 1.
        /// </summary>
        private int sequenceNumber;
        private long storedId;
        private int fileCounter;
        private IPod iPod;

        public int NextSequenceNumber()
        {
            sequenceNumber++;
            return sequenceNumber;
        }

        public string BuildUniqueFileName(Track track, string extension)
        {
            // The random generator is used here only to choose the subfolder in the default case.
            Random random = new Random();
            string subFolder = string.Empty;
            string baseFolder = string.Empty;
            string filePath = string.Empty;
            MediaType mediaType = track.MediaType;
            switch (mediaType)
            {
                case MediaType.Ringtone:
                    subFolder = "";
                    baseFolder = StringTable.fPWJxQAdM(526522);
                    break;
                case MediaType.VoiceMemo:
                    subFolder = "";
                    baseFolder = StringTable.fPWJxQAdM(526592);
                    break;
                case MediaType.EBook:
                case MediaType.PDF:
                    subFolder = "";
                    baseFolder = StringTable.fPWJxQAdM(526576);
                    break;
                default:
                    // random.Next(49) yields 0 through 48, so ordinary media are spread across 49
                    // subfolders.
                    subFolder = string.Concat(StringTable.fPWJxQAdM(526618), random.Next(49).ToString(StringTable.fPWJxQAdM(526624)), StringTable.fPWJxQAdM(526632));
                    baseFolder = StringTable.fPWJxQAdM(526638);
                    break;
            }
            // Every media type except voice memos is named from a GUID fragment.
            if (track.MediaType != MediaType.VoiceMemo)
            {
                do
                {
                    string format = StringTable.fPWJxQAdM(526714);
                    Guid guid = Guid.NewGuid();
                    // Only the first four characters of the formatted GUID are kept, uppercased,
                    // so collisions are possible and the loop re-checks each candidate.
                    filePath = string.Format(format, baseFolder, subFolder, guid.ToString(StringTable.fPWJxQAdM(526738)).Substring(0, 4).ToUpper() + extension);
                }
                while (iPod.FileSystem.Exists(iPod.MobileAfcHandle, filePath));
                return filePath;
            }
            // The extension here comes from the PC file path, not from the extension parameter.
            string fileExtension = Path.GetExtension(track.FilePathOnPC);
            string title = track.Title;
            // The artist and separator are prefixed only when the artist is nonempty.
            if (track.Artist.Length > 0)
            {
                title = track.Artist + StringTable.fPWJxQAdM(526684) + title;
            }
            // Suffix 0 adds nothing. After a collision the suffix becomes 1, then 2, and so on,
            // until the device reports a path as free.
            int suffixNumber = 0;
            while (true)
            {
                string[] parts = new string[5];
                parts[0] = baseFolder;
                parts[1] = StringTable.fPWJxQAdM(526694);
                parts[2] = title;
                string suffix;
                if (suffixNumber > 0)
                {
                    suffix = string.Format(StringTable.fPWJxQAdM(526700), suffixNumber);
                }
                else
                {
                    suffix = string.Empty;
                }
                parts[3] = suffix;
                parts[4] = fileExtension;
                filePath = string.Concat(parts);
                if (!iPod.FileSystem.Exists(iPod.MobileAfcHandle, filePath))
                {
                    return filePath;
                }
                suffixNumber++;
            }
        }

        /// <summary>
        /// Builds four characters, each from random.Next(65, 90), which excludes 90, so the codes
        /// run from 65 to 89 ('A' through 'Y').
        /// </summary>
        private string GenerateRandomLetters()
        {
            Random random = new Random();
            string letters = "";
            int count = 0;
            while (true)
            {
                if (count < 4)
                {
                    char c = (char)random.Next(65, 90);
                    letters += Convert.ToString(c);
                    count++;
                    continue;
                }
                break;
            }
            return letters;
        }

        /// <summary>
        /// For example, if the stored id is 10, this returns 10 and leaves 11 in the artwork
        /// database for the next caller.
        /// </summary>
        public uint ReserveNextImageId()
        {
            uint nextImageId = iPod.ArtworkDB.NextImageId;
            iPod.ArtworkDB.NextImageId = iPod.ArtworkDB.NextImageId + 1u;
            return nextImageId;
        }

        public int NextFileCounter()
        {
            fileCounter++;
            return fileCounter;
        }

        /// <summary>
        /// These wrappers cast object arguments to device, track or list types and forward a single
        /// call.
        /// </summary>
        internal static object GetTracks(object device)
        {
            return ((IPod)device).Tracks;
        }

        internal static int GetTrackId(object track)
        {
            return ((Track)track).Id;
        }

        internal static object GetTrackAt(object trackList, int index)
        {
            return ((TrackList)trackList)[index];
        }

        internal static long GetTrackDbId(object track)
        {
            return ((Track)track).DBId;
        }

        internal static object AcceptVisitor(object root, mNy2O2lz4SOqbyUvAdY.IRecordVisitor visitor)
        {
            return ((iTunesDBRoot)root).pYu3ZBeC7(visitor);
        }

        internal static object ExtractElementValue(object element)
        {
            return ((HvxhROD3Jg8S6eefb2R.DataChunk)element).pYu3ZBeC7();
        }

        internal static object EnumerateItems(object element)
        {
            return ((PlaylistElements.PlaylistListElement)element).GetPlaylists();
        }

        internal static object FindPlaylistByName(object playlists, object name)
        {
            return ((PlaylistList)playlists).GetPlaylistByName((string)name);
        }

        internal static bool AdvanceEnumerator(object enumerator)
        {
            return ((IEnumerator)enumerator).MoveNext();
        }

        internal static void DisposeObject(object disposable)
        {
            ((IDisposable)disposable).Dispose();
        }

        internal static bool AlwaysTrue()
        {
            return true;
        }

        internal static bool AlwaysFalse()
        {
            return false;
        }

        internal static int GetStringLength(object text)
        {
            return ((string)text).Length;
        }

        internal static object GetTrackArtist(object track)
        {
            return ((Track)track).Artist;
        }

        internal static IntPtr GetMobileAfcHandle(object device)
        {
            return ((IPod)device).MobileAfcHandle;
        }

        /// <summary>
        /// The device argument is cast to iPhoneDevice, not IPod, before the existence check.
        /// </summary>
        internal static bool DeviceFileExists(object device, IntPtr afcHandle, object path)
        {
            return ((iPhoneDevice)device).Exists(afcHandle, (string)path);
        }

        internal static object CharToString(char value)
        {
            return Convert.ToString(value);
        }

        internal static object GetArtworkDb(object device)
        {
            return ((IPod)device).ArtworkDB;
        }

        /// <summary>
        /// Overwrites the artwork database's next image id directly, without the
        /// read-then-increment that ReserveNextImageId performs.
        /// </summary>
        internal static void SetNextImageId(object artworkDb, uint value)
        {
            ((ArtworkDB)artworkDb).NextImageId = value;
        }
    }
}
