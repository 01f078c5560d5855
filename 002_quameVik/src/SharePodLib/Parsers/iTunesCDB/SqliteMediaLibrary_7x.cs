/*
 * Loads tracks and playlists from an SQLite library database into the iPod model held by the base
 * class. Get_Tracks reads every item row and matches it to an existing track by file path or by
 * database id. Only when neither matches does it build and register a new Track; it then derives
 * the media type from media_kind and several flag columns. Get_Playlists reads item_playlist rows
 * grouped by playlist and fills each playlist from packed 8-byte track ids. Those ids are resolved
 * through the DBId2 and DBId values that Get_Tracks sets, so the track pass has to run first for
 * any playlist to receive tracks.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using SharePodLib.DataTypes;
using SharePodLib.Parsers.iTunesDB;
using SharePodLib;

namespace SharePodLib.Parsers.iTunesCDB
{
    /// <summary>
    /// Supplies this schema's versions of the two loading steps; both query the shared
    /// _libraryConnection and write into _iPod.
    /// </summary>
    public class SqliteMediaLibrary_7x : SqliteMediaLibrary
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void Get_Tracks()
        {
            #region Tracks

            string sql = "SELECT * from item";

            DataTable dataTable = quameVik.CoreFoundation.SQLiteClass3.ExecuteSQL(sql, this._libraryConnection);

            // A null table or an empty one leaves the track collection untouched.
            if (dataTable != null && dataTable.Rows.Count > 0)
            {
                #region Track

                foreach (DataRow dataRow in dataTable.Rows)
                {
                    #region Variables

                    bool isITunesU = false;
                    bool isPodcast = false;

                    #endregion

                    string trackLocation = string.Empty;

                    long DatabaseID = 0;

                    string base_location = string.Empty;
                    string extension = string.Empty;

                    bool _prep_drm = false;

                    int mediaKind = -1;
                    Track track = null;

                    DatabaseID = quameVik.CoreFoundation.Common.GetValue<long>(dataRow["item_pid"], 0);
                    base_location = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["base_location"], String.Empty);
                    extension = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["extension"], String.Empty);

                    _prep_drm = quameVik.CoreFoundation.Common.GetValue<bool>(dataRow["prep_drm"], false);
                    // The column name for each of these two flags comes from the string table; the
                    // iTunes U flag later overrides any media type, and the podcast flag steers
                    // the DRM rule below.
                    isITunesU = quameVik.CoreFoundation.Common.GetValue<bool>(dataRow[ResourceStrings.StringTable.fPWJxQAdM(524742)], false);
                    isPodcast = quameVik.CoreFoundation.Common.GetValue<bool>(dataRow[ResourceStrings.StringTable.fPWJxQAdM(524768)], false);

                    mediaKind = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["media_kind"], -1);

                    // Leading slashes are stripped from both parts, so "/Music/F00/ABCD" with
                    // "mp3" becomes "Music/F00/ABCD.mp3". When both parts are empty the result is
                    // ".", which is why the add step below tests the raw columns instead.
                    trackLocation = string.Format("{0}.{1}", (base_location ?? "").TrimStart('/'), (extension ?? "").TrimStart('/'));

                    #region Get the track

                    // A path match keeps the existing track's properties and only records the
                    // row's pid as DBId2, which Get_Playlists looks up first; its media type is
                    // still recomputed below.
                    track = _iPod.Tracks.FindByFilePath(trackLocation);

                    if (track != null)
                    {
                        track.DBId2 = DatabaseID;
                    }
                    else
                    {
                        // A track with this id but a different path is skipped entirely, including
                        // the media-type step, because continue jumps to the next row.
                        track = _iPod.Tracks.FindByDBId(DatabaseID);

                        if (track != null)
                        {
                            continue;
                        }

                        // New tracks are marked as not in the CDB and take every property from
                        // this row.
                        track = new Track();
                        track.Initialize(_iPod);

                        track.InCDB = false;
                        track.FilePath = trackLocation;

                        track.DBId = DatabaseID;
                        track.DiscNumber = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["disc_number"], 0);
                        track.TrackNumber = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["track_number"], 0);

                        #region setup track properties

                        track.Title = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["title"], string.Empty);

                        track.DiscCount = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["total_discs"], 0);
                        track.TrackCount = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["total_tracks"], 0);

                        track.DescriptionText = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["description_long"], string.Empty);
                        track.Comment = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["description"], string.Empty);

                        track.PodcastFlag = isPodcast;
                        track.SampleRate = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["sample_rate"], 0);

                        track.Bitrate = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["bit_rate"], 0);

                        track.Artist = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["artist"], string.Empty);
                        track.Album = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["album"], string.Empty);
                        track.AlbumArtist = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["album_artist"], string.Empty);
                        track.Composer = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["composer"], string.Empty);

                        track.Genre = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["genre"], string.Empty);

                        String lyrics = quameVik.CoreFoundation.Common.GetValue<string>(dataRow["lyrics"], string.Empty);

                        // total_time_ms is passed on in milliseconds.
                        track.Length = new SharePodLib.DataTypes.IPodTrackLength(quameVik.CoreFoundation.Common.GetValue<int>(dataRow["total_time_ms"], 0));
                        track.BPM = quameVik.CoreFoundation.Common.GetValue<short>(dataRow["bpm"], 0);
                        track.FileSize = new SharePodLib.DataTypes.IPodTrackSize(quameVik.CoreFoundation.Common.GetValue<uint>(dataRow["file_size"], 0));

                        track.DateLastModified = new SharePodLib.DataTypes.IPodDateTime(quameVik.CoreFoundation.Common.GetValue<uint>(dataRow["date_modified"], 0));
                        track.Year = quameVik.CoreFoundation.Common.GetValue<int>(dataRow["year"], 0);

                        track.ArtworkIdLink = quameVik.CoreFoundation.Common.GetValue<uint>(dataRow["artwork_cache_id"], 0);
                        track.DateAdded = new IPodDateTime(quameVik.CoreFoundation.Common.GetValue<uint>(dataRow["date_added"], 0));

                        #endregion

                        // Only the presence of lyrics is kept; the text itself is not stored on
                        // the track.
                        track.HasLyrics = !string.IsNullOrEmpty(lyrics);

                        // Keyed by the row's pid, so a repeated pid overwrites the earlier entry.
                        mDictTrack[DatabaseID] = track;

                        // Rows with no location at all are still registered, but with
                        // OperationType.Del; rows with a location use OperationType.None.
                        if (!string.IsNullOrEmpty(String.Concat(base_location, extension)))
                        {
                            _iPod.Tracks.Add(track, OperationType.None);
                        }
                        else
                        {
                            _iPod.Tracks.Add(track, OperationType.Del);
                        }
                    }
                    #endregion

                    // Known media_kind values map to named types, for example 1032 to MusicVideo,
                    // and both 4352 and 6144 to iTunesU. Any other value is cast directly, so a
                    // missing column's default of -1 becomes (MediaType)-1.
                    switch (mediaKind)
                    {
                        case 2:
                            track.MediaType = MediaType.AudioBook; break;
                        case 4:
                            track.MediaType = MediaType.Podcast; break;
                        case 8:
                            // The check ignores case, so an extension of "M4B" also makes the
                            // track an AudioBook.
                            if (extension.EndsWith("m4b", StringComparison.OrdinalIgnoreCase))
                            {
                                track.MediaType = MediaType.AudioBook;
                            }
                            else
                            {
                                track.MediaType = MediaType.Audio;
                            }
                            break;
                        case 256:
                            track.MediaType = MediaType.VideoPodcast; break;
                        case 512:
                            track.MediaType = MediaType.TVShow; break;
                        case 1032:
                            track.MediaType = MediaType.MusicVideo; break;
                        case 2048:
                            track.MediaType = MediaType.Video; break;
                        case 4352:
                        case 6144:
                            track.MediaType = MediaType.iTunesU; break;
                        default:
                            track.MediaType = (MediaType)mediaKind;
                            break;
                    }

                    // PodcastFlag is forced on for both podcast kinds even when the podcast column
                    // was false; nothing here ever turns it off.
                    if (track.MediaType == MediaType.Podcast || track.MediaType == MediaType.VideoPodcast)
                    {
                        track.PodcastFlag = true;
                    }

                    // These overrides run after the switch, in priority order. The iTunes U flag
                    // wins outright. For a podcast, prep_drm makes it a VideoPodcast. Otherwise
                    // prep_drm turns every type except TVShow and MusicVideo into Video, so
                    // media_kind 8 with prep_drm set ends as Video.
                    if (isITunesU)
                    {
                        track.MediaType = MediaType.iTunesU;
                    }
                    else if (isPodcast)
                    {
                        if (_prep_drm)
                        {
                            track.MediaType = MediaType.VideoPodcast;
                        }
                    }
                    else if (_prep_drm && track.MediaType != MediaType.TVShow && track.MediaType != MediaType.MusicVideo)
                    {
                        track.MediaType = MediaType.Video;
                    }
                }

                #endregion
            }

            #endregion
        }

        /// <summary>
        /// Rebuilds playlists from item_playlist, one row per playlist entry, and then swaps them
        /// into _iPod.Playlists in place of any playlists with the same ids.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        protected override void Get_Playlists()
        {
            #region Playlists

            try
            {
                // Ordering by playlist_pid keeps each playlist's rows together, which the change
                // test below relies on to create one Playlist per id. Ordering by sort index adds
                // tracks in playlist order.
                string sql = "SELECT * FROM item_playlist ORDER BY playlist_pid, playlist_item_sortindex ASC;";

                System.Collections.Generic.List<Playlist> localPlaylists = new System.Collections.Generic.List<Playlist>();

                DataTable playlistDataTable = quameVik.CoreFoundation.SQLiteClass3.ExecuteSQL(sql, this._libraryConnection);

                if (playlistDataTable != null && playlistDataTable.Rows.Count > 0)
                {
                    Playlist localPlaylist = null;

                    // lastPlaylistID starts at 0, so a row whose playlist_pid is 0 never starts a
                    // playlist; its tracks go to whichever playlist is current.
                    long lastPlaylistID = 0;
                    long playlistID = 0;

                    foreach (System.Data.DataRow rowPlaylist in playlistDataTable.Rows)
                    {

                        #region Playlist

                        Track track;
                        Int64 TrackID;

                        byte[] x;

                        playlistID = quameVik.CoreFoundation.Common.GetValue<Int64>(rowPlaylist["playlist_pid"], 0);

                        // A new Playlist is created only when the id differs from the previous
                        // row's. Name, kind and size are therefore read from the first row of each
                        // group.
                        if (playlistID != 0 && lastPlaylistID != playlistID)
                        {
                            lastPlaylistID = playlistID;

                            localPlaylist = new Playlist(this._iPod);

                            #region Normal

                            localPlaylist.Name = quameVik.CoreFoundation.Common.GetValue<string>(rowPlaylist["name"], string.Empty);
                            localPlaylist.Id = playlistID;
                            localPlaylist.IsPodcastPlaylist = false;
                            localPlaylist.IsMaster = false;
                            localPlaylist.Kind = (DistinguishedKind)quameVik.CoreFoundation.Common.GetValue<int>(rowPlaylist["distinguished_kind"], 0);

                            // Only a total_size of exactly 1 marks the playlist hidden; other
                            // values are ignored.
                            Int64 size = quameVik.CoreFoundation.Common.GetValue<Int64>(rowPlaylist["total_size"], 0);

                            if (size == 1)
                            {
                                localPlaylist.IsHide = true;
                            }

                            localPlaylists.Add(localPlaylist);

                            #endregion
                        }

                        #region Tracks

                        // extra_data holds track ids as 8-byte integers in the machine's byte
                        // order. A null value, or a length that is not a multiple of 8,
                        // contributes no tracks. A 24-byte value yields three ids, read at offsets
                        // 0, 8 and 16.
                        x = quameVik.CoreFoundation.Common.GetValue<byte[]>(rowPlaylist["extra_data"], null);

                        if (x == null || x.Length % 8 != 0)
                        {
                            continue;
                        }

                        for (int i = 0; i < x.Length; i += 8)
                        {
                            TrackID = BitConverter.ToInt64(x, i);
                            track = null;
                            // DBId2 is tried first because path-matched tracks got the SQL pid
                            // there. New tracks carry it as DBId, so that is the fallback. Ids
                            // that match neither are dropped silently.
                            track = this._iPod.Tracks.FindByDBId2(TrackID);

                            if (track == null)
                            {
                                track = _iPod.Tracks.FindByDBId(TrackID);
                            }

                            if (track != null)
                            {
                                localPlaylist.AddTrack(track);
                            }
                        }

                        #endregion

                        #endregion
                    }
                }

                // Matching playlists are collected first and removed afterwards, so
                // _iPod.Playlists is not changed while it is being enumerated. Every local
                // playlist is then added, whether or not it replaced one.
                if (localPlaylists != null && localPlaylists.Count > 0)
                {
                    var trackPlaylists = new List<Playlist>();
                    foreach (var p0 in this._iPod.Playlists)
                    {
                        bool found = false;
                        foreach (var p1 in localPlaylists)
                        {
                            if (p1.Id == p0.Id)
                            {
                                found = true;
                                break;
                            }
                        }
                        if (found)
                        {
                            trackPlaylists.Add(p0);
                        }
                    }
                    foreach (var p in trackPlaylists)
                    {
                        this._iPod.Playlists.Remove(p, false, false, true);
                    }
                    foreach (var p in localPlaylists)
                    {
                        this._iPod.Playlists.Add(p, OperationType.None);
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure is only logged. If it happens before the merge step, _iPod.Playlists
                // is left as it was.
                quameVik.CoreFoundation.Common.Log("Get_Playlists Exception:" + ex.Message);
            }
            #endregion
        }
    }
}
