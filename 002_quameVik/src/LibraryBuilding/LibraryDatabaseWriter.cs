/*
 * Builds two SQLite database files describing the device's media library from the tracks and
 * playlists held by Pod, and registers each temp file in Pod.DicUploadFiles under its device-side
 * path. Create_Library runs the library schema and prepares one reusable parameterized command per
 * table. Inside a single transaction it then writes db info, version info, the per-track rows and
 * the playlists. Create_Locations does the same for a second file that records where each track's
 * file lives. Name-to-id Hashtables filled while tracks are written are shared state: album, item
 * and location rows read ids stored there by earlier inserts. So Create_Library must run before
 * Create_Locations, and Dispose empties those tables afterward.
 */
using quameVik.CoreFoundation;
using quameVik.Device;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;
using SharePodLib.Parsers.iTunesDB;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;
using System.IO;
using System.Windows.Forms;

namespace LibraryBuilding
{
    /// <summary>
    /// Holds all state for one build: the two connections, the prepared commands, the sorted name
    /// lists and the name-to-id tables. Most members are virtual, so a subclass can change how a
    /// single table is written while keeping the build order fixed in Create_Library and
    /// Create_Locations.
    /// </summary>
    internal class LibraryDatabaseWriter : IDisposable
    {
        /// <summary>
        /// SQL script run once against the new library file before any insert. Create_Library
        /// swallows any error it raises, so an existing or partly created schema does not stop the
        /// build.
        /// </summary>
        private string LibrarySchemaSql;
        /// <summary>
        /// Schema script for the locations file, run in the same way by Create_Locations.
        /// </summary>
        private string LocationsSchemaSql;
        protected IPod Pod;
        protected SQLiteConnection Connection;
        protected SQLiteConnection LocationsConnection;
        /// <summary>
        /// Temp file path of the library database; once the file is closed, this path becomes the
        /// value registered in Pod.DicUploadFiles.
        /// </summary>
        protected string DatabasePath;
        /// <summary>
        /// Temp file path of the locations database, registered in the same way at the end of
        /// Create_Locations.
        /// </summary>
        protected string TempLocationsPath;
        /// <summary>
        /// Distinct non-empty names from the included tracks, sorted by CollectSortNames.
        /// GetSortOrder turns a name's position here into the *_order values written to artist,
        /// composer, album and item rows.
        /// </summary>
        private List<string> Titles;
        private List<string> Artists;
        private List<string> Albums;
        private List<string> Genres;
        private List<string> Composers;
        private List<string> AlbumArtists;
        /// <summary>
        /// Name-to-id caches. Each insert method checks its table first, so a given name produces
        /// at most one row, and later rows (albums, items, locations) read the id stored here.
        /// </summary>
        protected Hashtable GenreIds;
        protected Hashtable AlbumIds;
        /// <summary>
        /// Maps an album name to the DBId of the first included track of that album whose
        /// ArtworkIdLink is non-zero, or to 0 when no such track exists; Insert_Album writes it as
        /// item_pid.
        /// </summary>
        protected Hashtable AlbumDbIds;
        protected Hashtable ArtistIds;
        protected Hashtable ComposerIds;
        protected Hashtable FileKindIds;
        /// <summary>
        /// Commands are prepared once by the InitCommand_* methods and reused for every row, with
        /// only their parameter values changed between executions; Create_Library disposes them
        /// after the commit.
        /// </summary>
        protected SQLiteCommand GenreCommand;
        protected SQLiteCommand AvformatCommand;
        protected SQLiteCommand LocalKindCommand;
        protected SQLiteCommand ArtistCommand;
        protected SQLiteCommand AlbumCommand;
        protected SQLiteCommand ComposerCommand;
        protected SQLiteCommand ContainerCommand;
        protected SQLiteCommand ItemToContainerCommand;
        protected SQLiteCommand ItemCommand;
        protected SQLiteCommand VideoInfoCommand;
        /// <summary>
        /// Counters handed out by post-increment: the current value goes into the row and the
        /// counter then moves up by one.
        /// </summary>
        protected long NextGenreId;
        protected long NextArtistId;
        protected long NextArtworkId;
        protected long NextContainerId;
        protected long NextFileKindId;
        protected long NextVideoId;
        /// <summary>
        /// Maps a base path string to its base_location_id; Insert_BaseLocation and Insert_Location
        /// share it.
        /// </summary>
        protected Hashtable LocationIndexes;
        protected int NextBaseLocationId;
        protected SQLiteCommand BaseLocationCommand;
        protected SQLiteCommand LocationCommand;

        /// <summary>
        /// Rebuilds the six name lists from scratch and fills AlbumDbIds. A track is counted only
        /// if it passes the same sync-index and not-deleted test that Insert_Item and
        /// Insert_Location use, so the order values cover exactly the rows that get written. It
        /// must run before Insert_Item, or every GetSortOrder lookup misses. List.Contains is a
        /// linear scan, so the work grows with the number of tracks times the number of distinct
        /// names.
        /// </summary>
        private void CollectSortNames(TrackList trackList)
        {
            this.Titles.Clear();
            this.Artists.Clear();
            this.Albums.Clear();
            this.Genres.Clear();
            this.Composers.Clear();
            this.AlbumArtists.Clear();
            foreach (Track track in trackList.Items)
            {
                // This is the inclusion test shared by every per-track loop in this class; a track
                // that fails it leaves no trace in any list or table.
                if (track.C3JlVtdsV() <= this.Pod.CurSyncIndex && track.Operation != OperationType.Del)
                {
                    if (!string.IsNullOrEmpty(track.Title) && !this.Titles.Contains(track.Title))
                        this.Titles.Add(track.Title);
                    if (!string.IsNullOrEmpty(track.Artist) && !this.Artists.Contains(track.Artist))
                        this.Artists.Add(track.Artist);
                    if (!string.IsNullOrEmpty(track.Album))
                    {
                        // AlbumDbIds.Add runs only on the first sighting of an album name, so it
                        // cannot throw on a duplicate key.
                        if (!this.Albums.Contains(track.Album))
                        {
                            this.Albums.Add(track.Album);
                            this.AlbumDbIds.Add(track.Album, track.ArtworkIdLink != 0U ? track.DBId : 0L);
                        }
                        else if ((long)this.AlbumDbIds[track.Album] == 0L && track.ArtworkIdLink != 0U)
                        {
                            // Fills in an album whose first track had no artwork link, using the
                            // first later track that has one. Example: A (link 0, DBId 10) then B
                            // (link 7, DBId 20) on the same album store 0 and then 20; a third
                            // track C (link 9, DBId 30) leaves the value at 20.
                            this.AlbumDbIds[track.Album] = track.DBId;
                        }
                    }
                    if (!string.IsNullOrEmpty(track.Genre) && !this.Genres.Contains(track.Genre))
                        this.Genres.Add(track.Genre);
                    if (!string.IsNullOrEmpty(track.Composer) && !this.Composers.Contains(track.Composer))
                        this.Composers.Add(track.Composer);
                    if (!string.IsNullOrEmpty(track.AlbumArtist) && !this.AlbumArtists.Contains(track.AlbumArtist))
                        this.AlbumArtists.Add(track.AlbumArtist);
                    // Lets the Windows Forms message loop handle pending events once per included
                    // track, so the UI keeps responding during a long scan; UI event handlers can
                    // therefore run in the middle of this loop.
                    Application.DoEvents();
                }
            }
            // Uses the default string comparer, which is culture-sensitive; that ordering decides
            // the numbers GetSortOrder reports.
            this.Titles.Sort();
            this.Artists.Sort();
            this.Albums.Sort();
            this.Genres.Sort();
            this.Composers.Sort();
            this.AlbumArtists.Sort();
        }

        /// <summary>
        /// Turns a name into a spaced sort key: its zero-based index in the sorted list, plus one,
        /// times 100. With Artists sorted as ["Adele", "Beck", "Cher"], "Beck" sits at index 1 and
        /// yields 200. A name that is not found, including a null or empty one, yields 100, the
        /// same value as the first entry. FindIndex scans linearly and compares with ordinal ==.
        /// </summary>
        protected int GetSortOrder(List<string> list, string itemName)
        {
            int num1 = 100;
            int num2 = list.FindIndex(strText => strText == itemName);
            if (num2 >= 0)
                num1 = (num2 + 1) * 100;
            return num1;
        }

        /// <summary>
        /// Inserts the database information.
        /// </summary>
        /// <returns></returns>
        protected virtual bool Insert_DbInfo()
        {
            // Writes the db_info row from values read through Pod. Any exception, such as a failed
            // cast of Pod.ITunesDB to MusicDatabase, is swallowed without logging, and
            // Create_Library does not read the return value.
            bool flag = false;
            SQLiteCommand sqLiteCommand = null;
            try
            {
                sqLiteCommand = new SQLiteCommand();
                sqLiteCommand.CommandText = "INSERT INTO db_info (pid, primary_container_pid, audio_language, subtitle_language, unk316, japanese_sort_fields_enabled, unk326, num_audio_main_tracks_pre_70_8_4, num_audio_remaining_tracks)\r\n                                            VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?)";
                sqLiteCommand.Connection = this.Connection;
                // The parameters are bound by position to the "?" placeholders in the order they
                // are added. One is added for each of the nine columns, in column order.
                sqLiteCommand.Parameters.Add(new SQLiteParameter("pid", (object)((MusicDatabase)this.Pod.ITunesDB).ptQgT5JOL()));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("primary_container_pid", (object)this.Pod.Playlists.ypLOoBMqZ().Id));
                // Parameters given a null value bind as SQL NULL in their positions.
                sqLiteCommand.Parameters.Add(new SQLiteParameter("audio_language", (object)null));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("subtitle_language", (object)(long)((MusicDatabase)this.Pod.ITunesDB).uVINTggU3()));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("unk316", (object)(long)((MusicDatabase)this.Pod.ITunesDB).jNg086rS7()));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("japanese_sort_fields_enabled", (object)null));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("unk326", (object)null));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("num_audio_main_tracks_pre_70_8_4", (object)null));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("num_audio_remaining_tracks", (object)null));
                sqLiteCommand.ExecuteNonQuery();
            }
            catch (Exception)
            {
            }
            finally
            {
                // Disposing in finally releases the command whether or not the insert threw.
                if (sqLiteCommand != null)
                    sqLiteCommand.Dispose();
            }
            return flag;
        }

        /// <summary>
        /// Inserts the version information.
        /// </summary>
        /// <returns></returns>
        protected virtual bool Insert_VersionInfo()
        {
            // Writes the version_info row. Unlike Insert_DbInfo, it logs a failure, and it returns
            // true only after ExecuteNonQuery has completed.
            bool flag = false;
            SQLiteCommand sqLiteCommand = null;
            try
            {
                sqLiteCommand = new SQLiteCommand();
                sqLiteCommand.CommandText = "INSERT INTO version_info (version_major, version_minor, itdb_path, device_guid, device_class)\r\n                                            VALUES(?, ?, ?, ?, ?)";
                sqLiteCommand.Connection = this.Connection;
                sqLiteCommand.Parameters.Add(new SQLiteParameter("version_major", (object)1));
                // version_minor depends on the database Version: 45 gives 2 and 39 gives 1; 40 is
                // the lowest value that gives 2.
                sqLiteCommand.Parameters.Add(new SQLiteParameter("version_minor", (object)(((BaseDatabase)this.Pod.ITunesDB).Version >= 40 ? 2 : 1)));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("itdb_path", (object)((BaseDatabase)this.Pod.ITunesDB).Version));
                // These two parameters are created with only a DbType, so they carry no name and a
                // null value and bind as NULL in their positions.
                sqLiteCommand.Parameters.Add(new SQLiteParameter("device_guid", DbType.AnsiString));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("device_class", DbType.AnsiString));
                sqLiteCommand.Parameters.Add(new SQLiteParameter("unk", (object)2));
                sqLiteCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("快速创建数据库2 " + ex.Message);
            }
            finally
            {
                if (sqLiteCommand != null)
                    sqLiteCommand.Dispose();
            }
            return flag;
        }

        protected virtual void InitCommand_GenreMap()
        {
            this.GenreCommand = new SQLiteCommand();
            this.GenreCommand.CommandText = "INSERT INTO genre_map (genre_id, text) VALUES(?, ?)";
            this.GenreCommand.Connection = this.Connection;
            // The two parameters match the two placeholders; Insert_GenreMap only sets their
            // values per row.
            this.GenreCommand.Parameters.Add(new SQLiteParameter("genre_id"));
            this.GenreCommand.Parameters.Add(new SQLiteParameter("text"));
        }

        /// <summary>
        /// Adds one genre_map row the first time a genre name is seen and records its id in
        /// GenreIds for the item row. It returns true only when a row was written; an empty or
        /// already known genre returns false without touching the database.
        /// </summary>
        protected virtual bool Insert_GenreMap(Track track)
        {
            bool flag = false;
            try
            {
                // IsNullOrEmpty runs first, so a null genre returns here before it reaches
                // Hashtable.ContainsKey.
                if (string.IsNullOrEmpty(track.Genre) || this.GenreIds.ContainsKey(track.Genre))
                    return flag;
                // The id is stored and the counter advanced before the insert executes. If
                // ExecuteNonQuery throws, GenreIds still holds that id and Insert_Item will write
                // it for the track.
                this.GenreIds.Add(track.Genre, this.NextGenreId);
                this.GenreCommand.Parameters["genre_id"].Value = this.NextGenreId++;
                this.GenreCommand.Parameters["text"].Value = track.Genre;
                this.GenreCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_GenreMap " + ex.Message);
            }
            return flag;
        }

        /// <summary>
        /// Parameters bind by position. The order added here (item_pid, has_video,
        /// channels, bitrate, format_description, ...) decides which column each value reaches,
        /// not the parameter names. Thirteen parameters are added for nine placeholders.
        /// </summary>
        protected virtual void InitCommand_AvformatInfo()
        {
            this.AvformatCommand = new SQLiteCommand();
            this.AvformatCommand.CommandText = "INSERT INTO avformat_info(item_pid, has_video, channels, bitrate, format_description, movie_flavor_id, gapless_heuristic_info, gapless_encoding_delay, gapless_encoding_drain) \r\n                                                        VALUES(    ?,      ?,       ?,       ?,   \t?,              ?,\t          ?,                        ?,        \t?)";
            this.AvformatCommand.Connection = this.Connection;
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("item_pid"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("has_video"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("channels"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("bitrate"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("format_description"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("movie_flavor_id"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("gapless_heuristic_info"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("gapless_encoding_delay"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("gapless_encoding_drain"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("sample_rate"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("unk1"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("audio_fingerprint"));
            this.AvformatCommand.Parameters.Add(new SQLiteParameter("unk2"));
        }

        /// <summary>
        /// Writes one avformat_info row per included track, keyed by the track's DBId, with no
        /// duplicate check. Most values are fixed zeros; only the format description, bitrate,
        /// sample rate and fingerprint come from the track.
        /// </summary>
        protected virtual bool Insert_AvformatInfo(Track track)
        {
            bool flag = false;
            try
            {
                this.AvformatCommand.Parameters["item_pid"].Value = track.DBId;
                this.AvformatCommand.Parameters["has_video"].Value = 0;
                // A library helper derives the format description from the extension of FilePath;
                // Path.GetExtension returns the extension with its leading dot, or an empty string
                // when there is none.
                this.AvformatCommand.Parameters["format_description"].Value = SharePodLib.Parsers.Helpers.oPNIFqYDI(Path.GetExtension(track.FilePath));
                this.AvformatCommand.Parameters["bitrate"].Value = track.Bitrate;
                this.AvformatCommand.Parameters["sample_rate"].Value = track.SampleRate;
                this.AvformatCommand.Parameters["channels"].Value = 0;
                this.AvformatCommand.Parameters["movie_flavor_id"].Value = 0;
                this.AvformatCommand.Parameters["gapless_heuristic_info"].Value = 0;
                this.AvformatCommand.Parameters["gapless_encoding_delay"].Value = 0;
                this.AvformatCommand.Parameters["gapless_encoding_drain"].Value = 0;
                this.AvformatCommand.Parameters["unk1"].Value = 0;
                this.AvformatCommand.Parameters["audio_fingerprint"].Value = track.FingerPrint;
                this.AvformatCommand.Parameters["unk2"].Value = 0;
                this.AvformatCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_AvformatInfo " + ex.Message);
            }
            return flag;
        }

        protected virtual void InitCommand_LocalKindMap()
        {
            this.LocalKindCommand = new SQLiteCommand();
            // INSERT OR IGNORE makes SQLite skip, rather than fail on, a row that would break a
            // uniqueness constraint of the table.
            this.LocalKindCommand.CommandText = "INSERT OR IGNORE INTO local_kind_map (local_kind_id, local_kind) VALUES(?, ?)";
            this.LocalKindCommand.Connection = this.Connection;
            this.LocalKindCommand.Parameters.Add(new SQLiteParameter("local_kind_id"));
            this.LocalKindCommand.Parameters.Add(new SQLiteParameter("local_kind"));
        }

        /// <summary>
        /// Assigns sequential kind ids to distinct FileTypeDescription strings. Insert_Location
        /// later reads FileKindIds for kind_id, so a description that never passes through here
        /// gives a null kind_id there, because the Hashtable indexer returns null for a missing
        /// key.
        /// </summary>
        protected virtual bool Insert_LocalKindMap(Track track)
        {
            bool flag = false;
            try
            {
                if (string.IsNullOrEmpty(track.FileTypeDescription) || this.FileKindIds.ContainsKey(track.FileTypeDescription))
                    return flag;
                this.FileKindIds.Add(track.FileTypeDescription, this.NextFileKindId);
                this.LocalKindCommand.Parameters["local_kind_id"].Value = this.NextFileKindId++;
                this.LocalKindCommand.Parameters["local_kind"].Value = track.FileTypeDescription;
                this.LocalKindCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("AddTrackToLocalKind " + ex.Message);
            }
            return flag;
        }

        /// <summary>
        /// Only four placeholders exist. The parameters bind positionally in the order added here,
        /// so only the first four values (pid and the three artwork columns) are used.
        /// </summary>
        protected virtual void InitCommand_Artist()
        {
            this.ArtistCommand = new SQLiteCommand();
            this.ArtistCommand.CommandText = "INSERT INTO artist (pid, artwork_count, artwork_token, artwork_index) VALUES(?, ?, ?, ?)";
            this.ArtistCommand.Connection = this.Connection;
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("pid"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("artwork_count"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("artwork_token"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("artwork_index"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("kind"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("name"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("name_order"));
            this.ArtistCommand.Parameters.Add(new SQLiteParameter("sort_name"));
        }

        /// <summary>
        /// Creates one artist row per distinct artist name and stores its pid in ArtistIds. kind
        /// and the other values come from the first included track carrying that name; later tracks
        /// with the same artist do not change the row. It must run before Insert_Album and the item
        /// row, which both read ArtistIds.
        /// </summary>
        protected virtual bool Insert_Artist(Track track)
        {
            bool flag = false;
            try
            {
                if (string.IsNullOrEmpty(track.Artist) || this.ArtistIds.ContainsKey(track.Artist))
                    return flag;
                // The pid comes from ArtworkHelper.CreatePid, not from one of this class's Next*
                // counters.
                long num = ArtworkHelper.CreatePid();
                this.ArtistIds.Add(track.Artist, num);
                this.ArtistCommand.Parameters["pid"].Value = num;
                this.ArtistCommand.Parameters["kind"].Value = (int)track.MediaType;
                this.ArtistCommand.Parameters["artwork_count"].Value = 0;
                this.ArtistCommand.Parameters["artwork_token"].Value = 0;
                this.ArtistCommand.Parameters["artwork_index"].Value = 0;
                this.ArtistCommand.Parameters["name"].Value = track.Artist;
                // Example: an artist that is third in the sorted Artists list gets GetSortOrder
                // 300.
                this.ArtistCommand.Parameters["name_order"].Value = this.GetSortOrder(this.Artists, track.Artist);
                this.ArtistCommand.Parameters["sort_name"].Value = track.Artist;
                this.ArtistCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_Artist " + ex.Message);
            }
            return flag;
        }

        protected virtual void InitCommand_Composer()
        {
            this.ComposerCommand = new SQLiteCommand();
            this.ComposerCommand.CommandText = "INSERT INTO composer (pid, name, sort_name) VALUES(?, ?, ?)";
            this.ComposerCommand.Connection = this.Connection;
            this.ComposerCommand.Parameters.Add(new SQLiteParameter("pid"));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter("name"));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter("sort_name"));
            this.ComposerCommand.Parameters.Add(new SQLiteParameter("name_order"));
        }

        /// <summary>
        /// Follows the same pattern as Insert_Artist: the first sighting of a composer name creates
        /// a row whose fresh pid is recorded in ComposerIds, and later sightings return false. The
        /// item row reads ComposerIds for composer_pid.
        /// </summary>
        protected virtual bool Insert_Composer(Track track)
        {
            bool flag = false;
            try
            {
                if (string.IsNullOrEmpty(track.Composer) || this.ComposerIds.ContainsKey(track.Composer))
                    return flag;
                long num = ArtworkHelper.CreatePid();
                this.ComposerIds.Add(track.Composer, num);
                this.ComposerCommand.Parameters["pid"].Value = num;
                this.ComposerCommand.Parameters["name"].Value = track.Composer;
                this.ComposerCommand.Parameters["name_order"].Value = this.GetSortOrder(this.Composers, track.Composer);
                this.ComposerCommand.Parameters["sort_name"].Value = track.Composer;
                this.ComposerCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_Composer " + ex.Message);
            }
            return flag;
        }

        /// <summary>
        /// Several album columns are fixed literals in the SQL. The twelve parameters bind
        /// positionally to the remaining twelve placeholders, in the order added here.
        /// </summary>
        protected virtual void InitCommand_Album()
        {
            this.AlbumCommand = new SQLiteCommand();
            this.AlbumCommand.CommandText = "INSERT INTO album(pid, author_pid, item_pid, artist_pid, title, title_order, sort_title, album_artist, sort_album_artist_by_album, all_compilations, compilation_or_part_of_one, description_text, description_is_plain_text, artwork_status, artwork_token, artwork_cache_id,album_kind, keep_local, keep_local_status) VALUES(?, ?, ?, ?, ?, ?, ?, ?, -1, ?,  0, 0, 0, 0, ?, ?, ?, 0, 0)";
            this.AlbumCommand.Connection = this.Connection;
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("pid"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("author_pid"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("item_pid"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("artist_pid"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("title"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("title_order"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("sort_title"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("album_artist"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("all_compilations"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("artwork_token"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("artwork_cache_id"));
            this.AlbumCommand.Parameters.Add(new SQLiteParameter("album_kind"));
        }

        /// <summary>
        /// Creates the album row at the first included track of each album name, so its artist,
        /// album artist and media kind come from that track. It relies on two earlier steps:
        /// CollectSortNames has filled AlbumDbIds for item_pid, and Insert_Artist, called just
        /// before it in Insert_Item, has stored the track's artist in ArtistIds.
        /// </summary>
        protected virtual bool Insert_Album(Track track)
        {
            bool flag = false;
            try
            {
                if (string.IsNullOrEmpty(track.Album) || this.AlbumIds.ContainsKey(track.Album))
                    return flag;
                long num = ArtworkHelper.CreatePid();
                this.AlbumIds.Add(track.Album, num);
                this.AlbumCommand.Parameters["pid"].Value = num;
                this.AlbumCommand.Parameters["album_kind"].Value = ArtworkHelper.GetAlbumKind(track.MediaType);
                this.AlbumCommand.Parameters["artwork_token"].Value = 0;
                // The Hashtable indexer returns null for a missing key, so an album absent from
                // AlbumDbIds binds NULL instead of throwing.
                this.AlbumCommand.Parameters["item_pid"].Value = this.AlbumDbIds[track.Album];
                this.AlbumCommand.Parameters["artist_pid"].Value = this.ArtistIds.ContainsKey(track.Artist) ? this.ArtistIds[track.Artist] : null;
                this.AlbumCommand.Parameters["author_pid"].Value = 0;
                this.AlbumCommand.Parameters["title"].Value = track.Album;
                // Example: an album fourth in the sorted Albums list gets title_order 400.
                this.AlbumCommand.Parameters["title_order"].Value = this.GetSortOrder(this.Albums, track.Album);
                this.AlbumCommand.Parameters["album_artist"].Value = track.AlbumArtist;
                this.AlbumCommand.Parameters["all_compilations"].Value = 0;
                this.AlbumCommand.Parameters["sort_title"].Value = null;
                this.AlbumCommand.Parameters["artwork_cache_id"].Value = 0;
                this.AlbumCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_Album " + ex.Message);
            }
            return flag;
        }

        /// <summary>
        /// Twenty-four parameters are added for twenty-four placeholders, bound by position in
        /// this order.
        /// </summary>
        protected virtual void InitCommand_VedioInfo()
        {
            this.VideoInfoCommand = new SQLiteCommand();
            this.VideoInfoCommand.CommandText = "INSERT INTO video_info (    item_pid, has_alternate_audio, has_subtitles, characteristics_valid, has_closed_captions, is_self_contained, is_anamorphic, has_hdvideo, is_compressed, has_142url_realtime, provides_advance_preview_image_rapid, season_number, extras_type, extras_number, info_body, service_language_code, music_characteristics_valid, sports_characteristics_valid, has_imax_hd_video, avc_level, avc_profile, has_embedded_subtitles, capture_mode, video_type)\r\n                                                    VALUES(       ?,       ?,       ?,       ?,       ?,       ?,       ?,       ?,       ?,       ?,       ?,    ?,    ?,    ?,       ?,       ?,       ?,       ?,       ?,       ?,       ?,       ?,    ?,       ?)";
            this.VideoInfoCommand.Connection = this.Connection;
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("item_pid"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_alternate_audio"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_subtitles"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("characteristics_valid"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_closed_captions"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("is_self_contained"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("is_anamorphic"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_hdvideo"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("is_compressed"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_142url_realtime"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("provides_advance_preview_image_rapid"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("season_number"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("extras_type"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("extras_number"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("info_body"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("service_language_code"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("music_characteristics_valid"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("sports_characteristics_valid"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_imax_hd_video"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("avc_level"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("avc_profile"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("has_embedded_subtitles"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("capture_mode"));
            this.VideoInfoCommand.Parameters.Add(new SQLiteParameter("video_type"));
        }

        /// <summary>
        /// Writes one video_info row for the track's DBId using fixed values: zeros, NULLs, and
        /// is_anamorphic set to 1. Insert_Item calls it only for the video-like media types it
        /// lists, after the avformat row.
        /// </summary>
        protected virtual bool Insert_VideoInfo(Track track)
        {
            bool flag = false;
            try
            {
                this.VideoInfoCommand.Parameters["item_pid"].Value = track.DBId;
                this.VideoInfoCommand.Parameters["has_alternate_audio"].Value = 0;
                this.VideoInfoCommand.Parameters["has_subtitles"].Value = 0;
                this.VideoInfoCommand.Parameters["characteristics_valid"].Value = 0;
                this.VideoInfoCommand.Parameters["has_closed_captions"].Value = 0;
                this.VideoInfoCommand.Parameters["is_self_contained"].Value = 0;
                this.VideoInfoCommand.Parameters["is_anamorphic"].Value = 1;
                this.VideoInfoCommand.Parameters["has_hdvideo"].Value = 0;
                this.VideoInfoCommand.Parameters["is_compressed"].Value = 0;
                this.VideoInfoCommand.Parameters["has_142url_realtime"].Value = 0;
                this.VideoInfoCommand.Parameters["provides_advance_preview_image_rapid"].Value = 0;
                this.VideoInfoCommand.Parameters["season_number"].Value = 0;
                this.VideoInfoCommand.Parameters["extras_type"].Value = 0;
                this.VideoInfoCommand.Parameters["extras_number"].Value = 0;
                this.VideoInfoCommand.Parameters["info_body"].Value = 0;
                this.VideoInfoCommand.Parameters["service_language_code"].Value = 0;
                this.VideoInfoCommand.Parameters["music_characteristics_valid"].Value = null;
                this.VideoInfoCommand.Parameters["sports_characteristics_valid"].Value = null;
                this.VideoInfoCommand.Parameters["has_imax_hd_video"].Value = null;
                this.VideoInfoCommand.Parameters["avc_level"].Value = 0;
                this.VideoInfoCommand.Parameters["avc_profile"].Value = null;
                this.VideoInfoCommand.Parameters["has_embedded_subtitles"].Value = null;
                this.VideoInfoCommand.Parameters["capture_mode"].Value = null;
                this.VideoInfoCommand.Parameters["video_type"].Value = null;
                this.VideoInfoCommand.ExecuteNonQuery();
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_Video_Info " + ex.Message);
            }
            return flag;
        }

        protected virtual void InitCommand_Container()
        {
            this.ContainerCommand = new SQLiteCommand();
            // container_language, distinguished_kind and sort_field_type are fixed in the SQL as
            // 0, -1 and 0; the other columns take ? placeholders that are filled by position.
            this.ContainerCommand.CommandText = "INSERT INTO container (    pid,    persistent_id,   creation_date,   type,    master_flag,    container_language,     distinguished_kind,     sort_field_type,    name, uses_description_text,  short_container_id) \r\n                                                VALUES(   ?,    ?,             ?,                  ?,  ?,  0,  -1,   0,   ?,   ?,  ?)";
            this.ContainerCommand.Connection = this.Connection;
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("pid"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("persistent_id"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("creation_date"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("type"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("master_flag"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("name"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("uses_description_text"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("short_container_id"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("description_1_length"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("distinguished_kind"));
            this.ContainerCommand.Parameters.Add(new SQLiteParameter("new_long_description"));
        }

        /// <summary>
        /// Parameters bind positionally, so the first value added (container_pid) fills the first column
        /// in the SQL (container_pid), and so on down the list.
        /// </summary>
        protected virtual void InitCommand_ItemToContainer()
        {
            this.ItemToContainerCommand = new SQLiteCommand();
            this.ItemToContainerCommand.CommandText = "INSERT INTO item_to_container (    container_pid,     item_pid,   position,    unk74) VALUES(?, ?, ?, ?)";
            this.ItemToContainerCommand.Connection = this.Connection;
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter("container_pid"));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter("item_pid"));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter("position"));
            this.ItemToContainerCommand.Parameters.Add(new SQLiteParameter("shuffle_position"));
        }

        /// <summary>
        /// For each included playlist, writes its item_to_container rows first and its container
        /// row after them, so master_flag can carry the OR of its tracks' media kinds. A failed
        /// membership row is logged and the rest of that playlist continues. A failed container row
        /// jumps to the outer catch, which skips every later playlist, and the method then returns
        /// false.
        /// </summary>
        protected virtual bool Insert_Playlist(PlaylistList playlistList)
        {
            bool flag = false;
            try
            {
                // num becomes short_container_id: 0 for the first included playlist, 1 for the
                // next, and so on; excluded playlists use no number.
                int num = 0;
                foreach (Playlist playlist in playlistList)
                {
                    if (playlist.C3JlVtdsV() <= this.Pod.CurSyncIndex && playlist.Operation != OperationType.Del)
                    {
                        // Positions start at 1 and count only included tracks, so a playlist of
                        // [kept, deleted, kept] gets positions 1 and 2.
                        int seed = 1;
                        int mediaKind = 0;
                        foreach (Track track in playlist.Tracks)
                        {
                            if (track.C3JlVtdsV() <= this.Pod.CurSyncIndex && track.Operation != OperationType.Del)
                            {
                                try
                                {
                                    this.ItemToContainerCommand.Parameters["item_pid"].Value = track.DBId;
                                    this.ItemToContainerCommand.Parameters["container_pid"].Value = playlist.Id;
                                    this.ItemToContainerCommand.Parameters["position"].Value = seed;
                                    this.ItemToContainerCommand.Parameters["shuffle_position"].Value = null;
                                    ++seed;
                                    // Media kinds accumulate bitwise: tracks whose MediaType casts
                                    // to 1 and 8 leave 9. Both the OR and the position increment
                                    // happen before ExecuteNonQuery, so a failed membership row
                                    // still adds its kind and leaves a gap in the positions.
                                    mediaKind |= (int)track.MediaType;
                                    this.ItemToContainerCommand.ExecuteNonQuery();
                                }
                                catch (Exception ex)
                                {
                                    quameVik.CoreFoundation.Common.Log("Insert_PlaylistItem " + ex.Message);
                                }
                            }
                        }
                        // pid is the playlist's own Id, the same value written as container_pid in
                        // the membership rows above.
                        this.ContainerCommand.Parameters["pid"].Value = playlist.Id;
                        this.ContainerCommand.Parameters["type"].Value = playlist.IsPodcastPlaylist ? 1 : 0;
                        // Each container gets the current time, converted by ConvertToPhoneTime,
                        // so all playlists in one build carry nearly the same creation date.
                        this.ContainerCommand.Parameters["creation_date"].Value = quameVik.CoreFoundation.Common.ConvertToPhoneTime(DateTime.Now);
                        this.ContainerCommand.Parameters["description_1_length"].Value = quameVik.CoreFoundation.Common.ConvertToPhoneTime(DateTime.Now);
                        this.ContainerCommand.Parameters["name"].Value = playlist.Name;
                        this.ContainerCommand.Parameters["short_container_id"].Value = num++;
                        this.ContainerCommand.Parameters["persistent_id"].Value = 0;
                        this.ContainerCommand.Parameters["master_flag"].Value = mediaKind;
                        this.ContainerCommand.Parameters["uses_description_text"].Value = 0;
                        this.ContainerCommand.Parameters["distinguished_kind"].Value = playlist.IsPodcastPlaylist || playlist.IsMaster ? 1 : 0;
                        this.ContainerCommand.Parameters["new_long_description"].Value = 0;
                        this.ContainerCommand.ExecuteNonQuery();
                    }
                }
                flag = true;
            }
            catch (Exception ex)
            {
                quameVik.CoreFoundation.Common.Log("Insert_Playlist " + ex.Message);
            }
            return flag;
        }

        protected virtual void InitCommand_Item()
        {
            // Several columns are fixed as 0 in the SQL; the remaining placeholders are filled by
            // position from the parameters, in the order they are added below.
            this.ItemCommand = new SQLiteCommand();
            this.ItemCommand.CommandText = "INSERT INTO item(pid, media_kind, year, album_pid, item_stats_pid, artwork_url, is_cloud_available,                     gapless_track_flags, gapless_album_flags, album_user_info_pid, description_text_pid, store_item_id, cloud_album_id,         cloud_artist_id, cloud_playlist_id, cloud_genre_id,\r\n                                                                                                                                                                                                                                                                                 gapless_heuristic_info, remote_store_matched, item_playback_pid, dBAdjust, collection_id, collection_cover_art_hash, not_redownloadable, playback_data_id) \r\n                                                VALUES(       ?,           ?,    ?,        ?,         ?,               ?,               ?,                             ?,                      ?,                  0,                    0,            ?,                ?,                  ?,                   ?,               ?,\r\n                                                                                                                                                                                                                                                              0,                          ?,                   ?,         ?,               ?,                      ?,                  ?,                  ?)";
            this.ItemCommand.Connection = this.Connection;
            this.ItemCommand.Parameters.Add(new SQLiteParameter("pid"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("media_kind"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("date_modified"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("year"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("disabled_flag"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("remember_playback_position"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("exclude_from_shuffle"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("artwork_status"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("artwork_cache_id"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("start_time_ms"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("stop_time_ms"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("total_time_ms"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("item_stats_pid"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("track_number"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("total_tracks"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("disc_number"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("total_discs"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("bpm"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("relative_volume"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("store_item_id"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("cloud_album_id"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("genre_id"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("album_pid"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("artist_pid"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("composer_pid"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("title"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("artist"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("album"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("album_artist"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("composer"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("sort_title"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("sort_artist"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("sort_album"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("sort_album_artist"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("sort_composer"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("title_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("artist_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("album_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("genre_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("composer_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("album_artist_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("sort_album_artist_order"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("description_text"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("comment"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("cloud_artist_id"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("cloud_playlist_id"));
            this.ItemCommand.Parameters.Add(new SQLiteParameter("cloud_genre_id"));
        }

        /// <summary>
        /// Main per-track pass. For each included track it first writes the supporting rows (kind,
        /// genre, composer, artist, album, avformat, plus video info for video-like kinds) so the
        /// id tables hold this track's ids, then writes the item row that reads them. Each helper
        /// catches its own errors, so a failed helper does not stop the item row. Returns true if
        /// at least one item row was written; an empty or fully filtered list returns false.
        /// </summary>
        protected virtual bool Insert_Item(TrackList trackList)
        {
            bool flag1 = false;
            foreach (Track track in trackList.Items)
            {
                if (track.C3JlVtdsV() <= this.Pod.CurSyncIndex && track.Operation != OperationType.Del)
                {
                    // Order matters: Insert_Artist must come before Insert_Album, which reads
                    // ArtistIds for artist_pid, and the lookups below read the tables these calls
                    // fill.
                    this.Insert_LocalKindMap(track);
                    this.Insert_GenreMap(track);
                    this.Insert_Composer(track);
                    this.Insert_Artist(track);
                    this.Insert_Album(track);
                    this.Insert_AvformatInfo(track);
                    // Only these six media types get a video_info row; every other kind gets none.
                    if (track.MediaType == MediaType.Video || track.MediaType == MediaType.MusicVideo || track.MediaType == MediaType.VideoPodcast || track.MediaType == MediaType.iTunesU || track.MediaType == MediaType.TVShow || track.MediaType == MediaType.AudioBook)
                        this.Insert_VideoInfo(track);
                    try
                    {
                        this.ItemCommand.Parameters["pid"].Value = track.DBId;
                        this.ItemCommand.Parameters["media_kind"].Value = (int)track.MediaType;
                        // date_modified here is the time of the build; Insert_Location writes the
                        // file's own DateLastModified instead.
                        this.ItemCommand.Parameters["date_modified"].Value = (long)SharePodLib.Parsers.Helpers.GetTimeStampFromDate(DateTime.Now);
                        this.ItemCommand.Parameters["year"].Value = track.Year;
                        this.ItemCommand.Parameters["disabled_flag"].Value = 0;
                        this.ItemCommand.Parameters["remember_playback_position"].Value = track.RememberPlaybackPosition ? 1 : 0;
                        this.ItemCommand.Parameters["exclude_from_shuffle"].Value = track.SkipWhenShuffling ? 1 : 0;
                        // artwork_status is 2 when the track has no Artwork object and 1 when it
                        // has one.
                        this.ItemCommand.Parameters["artwork_status"].Value = track.Artwork == null ? 2 : 1;
                        this.ItemCommand.Parameters["artwork_cache_id"].Value = track.ArtworkIdLink;
                        this.ItemCommand.Parameters["start_time_ms"].Value = 0f;
                        this.ItemCommand.Parameters["stop_time_ms"].Value = 0f;
                        this.ItemCommand.Parameters["total_time_ms"].Value = track.Length.MilliSeconds;
                        this.ItemCommand.Parameters["item_stats_pid"].Value = null;
                        this.ItemCommand.Parameters["track_number"].Value = track.TrackNumber;
                        this.ItemCommand.Parameters["total_tracks"].Value = track.TrackCount;
                        this.ItemCommand.Parameters["disc_number"].Value = track.DiscNumber;
                        this.ItemCommand.Parameters["total_discs"].Value = track.DiscCount;
                        this.ItemCommand.Parameters["bpm"].Value = track.BPM;
                        this.ItemCommand.Parameters["relative_volume"].Value = track.VolumeAdjustment;
                        this.ItemCommand.Parameters["store_item_id"].Value = null;
                        this.ItemCommand.Parameters["cloud_album_id"].Value = null;
                        // The ids come from the tables filled by the helper calls above; a name
                        // with no entry binds NULL.
                        this.ItemCommand.Parameters["genre_id"].Value = this.GenreIds.ContainsKey(track.Genre) ? this.GenreIds[track.Genre] : null;
                        this.ItemCommand.Parameters["album_pid"].Value = this.AlbumIds.ContainsKey(track.Album) ? this.AlbumIds[track.Album] : null;
                        this.ItemCommand.Parameters["artist_pid"].Value = this.ArtistIds.ContainsKey(track.Artist) ? this.ArtistIds[track.Artist] : null;
                        this.ItemCommand.Parameters["composer_pid"].Value = this.ComposerIds.ContainsKey(track.Composer) ? this.ComposerIds[track.Composer] : null;
                        this.ItemCommand.Parameters["title"].Value = track.Title;
                        this.ItemCommand.Parameters["artist"].Value = track.Artist;
                        this.ItemCommand.Parameters["album"].Value = track.Album;
                        this.ItemCommand.Parameters["album_artist"].Value = track.AlbumArtist;
                        this.ItemCommand.Parameters["composer"].Value = track.Composer;
                        this.ItemCommand.Parameters["sort_title"].Value = track.Title;
                        this.ItemCommand.Parameters["sort_artist"].Value = track.Artist;
                        this.ItemCommand.Parameters["sort_album"].Value = track.Album;
                        this.ItemCommand.Parameters["sort_album_artist"].Value = track.AlbumArtist;
                        this.ItemCommand.Parameters["sort_composer"].Value = track.Composer;
                        // The order values come from the lists built by CollectSortNames. For
                        // example, a title fifth in the sorted Titles list gives 500, and an empty
                        // title gives 100.
                        this.ItemCommand.Parameters["title_order"].Value = this.GetSortOrder(this.Titles, track.Title);
                        this.ItemCommand.Parameters["artist_order"].Value = this.GetSortOrder(this.Artists, track.Artist);
                        this.ItemCommand.Parameters["album_order"].Value = this.GetSortOrder(this.Albums, track.Album);
                        this.ItemCommand.Parameters["genre_order"].Value = this.GetSortOrder(this.Genres, track.Genre);
                        this.ItemCommand.Parameters["composer_order"].Value = this.GetSortOrder(this.Composers, track.Composer);
                        this.ItemCommand.Parameters["album_artist_order"].Value = this.GetSortOrder(this.AlbumArtists, track.AlbumArtist);
                        // Reuses the album artist order just computed, so both columns carry the
                        // same number on every row.
                        this.ItemCommand.Parameters["sort_album_artist_order"].Value = this.ItemCommand.Parameters["album_artist_order"].Value;
                        this.ItemCommand.Parameters["description_text"].Value = null;
                        this.ItemCommand.Parameters["comment"].Value = track.Comment;
                        this.ItemCommand.Parameters["cloud_artist_id"].Value = null;
                        this.ItemCommand.Parameters["cloud_playlist_id"].Value = null;
                        this.ItemCommand.Parameters["cloud_genre_id"].Value = null;
                        this.ItemCommand.ExecuteNonQuery();
                        // flag1 is never reset, so a later failure does not turn an earlier
                        // success into false.
                        flag1 = true;
                    }
                    catch (Exception ex)
                    {
                        quameVik.CoreFoundation.Common.Log("Insert_Item " + ex.Message);
                    }
                }
            }
            return flag1;
        }

        /// <summary>
        /// Builds the library file from start to finish. The order of steps is required: the schema
        /// and commands must exist before any insert, and all inserts share one transaction that is
        /// committed once. Afterward the commands are disposed, the connection is closed, and the
        /// file is registered for upload.
        /// </summary>
        public virtual void Create_Library()
        {
            this.DatabasePath = this.Pod.CreateTempPath();
            this.Connection = SQLiteClass.CreateConnectionFromFile(this.DatabasePath);
            try
            {
                SQLiteClass.ExecuteNoneQuery(this.LibrarySchemaSql, this.Connection);
            }
            catch
            {
            }
            // The six id tables are replaced with empty ones on each call, so ids from an earlier
            // build are not reused.
            this.GenreIds = new Hashtable();
            this.AlbumIds = new Hashtable();
            this.ArtistIds = new Hashtable();
            this.ComposerIds = new Hashtable();
            this.FileKindIds = new Hashtable();
            this.AlbumDbIds = new Hashtable();

            #region 创建子命令
            this.InitCommand_Album();
            this.InitCommand_Artist();
            this.InitCommand_AvformatInfo();
            this.InitCommand_Composer();
            this.InitCommand_Container();
            this.InitCommand_GenreMap();
            this.InitCommand_Item();
            this.InitCommand_ItemToContainer();
            this.InitCommand_LocalKindMap();
            this.InitCommand_VedioInfo();
            #endregion

            // A single transaction wraps every insert. The Insert_* methods catch their own
            // errors, so a failed row is skipped while the rest still commit.
            SQLiteTransaction sqLiteTransaction = this.Connection.BeginTransaction();
            this.Insert_DbInfo();
            this.Insert_VersionInfo();
            // CollectSortNames must finish before Insert_Item, because the sort lists and
            // AlbumDbIds have to be complete before the first album or item row is written.
            this.CollectSortNames((TrackList)this.Pod.Tracks);
            this.Insert_Item((TrackList)this.Pod.Tracks);
            this.Insert_Playlist(this.Pod.Playlists);
            sqLiteTransaction.Commit();

            // The commands are disposed and the connection closed before the path is registered,
            // so the temp file is complete when it is handed on.
            this.AlbumCommand.Dispose();
            this.ArtistCommand.Dispose();
            this.AvformatCommand.Dispose();
            this.ComposerCommand.Dispose();
            this.ContainerCommand.Dispose();
            this.GenreCommand.Dispose();
            this.ItemCommand.Dispose();
            this.ItemToContainerCommand.Dispose();
            this.LocalKindCommand.Dispose();
            this.VideoInfoCommand.Dispose();
            this.Connection.Close();
            // Records the temp file under its device-side path in Pod.DicUploadFiles; this method
            // does not copy the file itself.
            this.Pod.DicUploadFiles[this.Pod.FileSystem.iPath.iTunesControlFolder + "iTunes_Control\\iTunes\\iTunesLibrary.itdb"] = this.DatabasePath;
            ((iPhoneDevice)this.Pod.FileSystem).CheckFolderByAFC(this.Pod.FileSystem.iPath.iTunesControlFolder + "Artwork");
        }

        protected virtual void InitLocations_BaseLocation()
        {
            // Bound to LocationsConnection, so its rows go into the locations file, not the
            // library file.
            this.BaseLocationCommand = new SQLiteCommand();
            this.BaseLocationCommand.CommandText = "INSERT INTO base_location (base_location_id, path) VALUES(?,?)";
            this.BaseLocationCommand.Connection = this.LocationsConnection;
            this.BaseLocationCommand.Parameters.Add(new SQLiteParameter("base_location_id"));
            this.BaseLocationCommand.Parameters.Add(new SQLiteParameter("path"));
        }

        /// <summary>
        /// Gives each distinct non-empty base path a sequential id and stores it in LocationIndexes
        /// before the insert. Exceptions are swallowed without logging; the return value is true
        /// only when a new row was written.
        /// </summary>
        protected virtual bool Insert_BaseLocation(string basePath)
        {
            bool flag1 = false;
            try
            {
                if (!string.IsNullOrEmpty(basePath) && !this.LocationIndexes.ContainsKey(basePath))
                {
                    this.LocationIndexes.Add(basePath, this.NextBaseLocationId);
                    this.BaseLocationCommand.Parameters["base_location_id"].Value = this.NextBaseLocationId++;
                    this.BaseLocationCommand.Parameters["path"].Value = basePath;
                    this.BaseLocationCommand.ExecuteNonQuery();
                    flag1 = true;
                }
            }
            catch (Exception)
            {
            }
            return flag1;
        }

        protected virtual void InitLocations_Location()
        {
            this.LocationCommand = new SQLiteCommand();
            this.LocationCommand.CommandText = "INSERT INTO location (item_pid, item_type, base_location_id, file_type, file_name_base, extension, kind_id, date_modified, file_size) VALUES(?, ?, ?, ?, ?, ?, ?, ?, ?)";
            this.LocationCommand.Connection = this.LocationsConnection;
            this.LocationCommand.Parameters.Add(new SQLiteParameter("item_pid"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("item_type"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("base_location_id"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("file_type"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("file_name_base"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("extension"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("kind_id"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("date_modified"));
            this.LocationCommand.Parameters.Add(new SQLiteParameter("file_size"));
        }

        /// <summary>
        /// Writes one location row per included track, splitting FilePath into a base directory and
        /// the rest of the path. Unlike Insert_Item, it starts at true, and a single failed track
        /// makes the result false while the loop carries on. kind_id reads FileKindIds, so
        /// Create_Library must already have run on this instance.
        /// </summary>
        protected virtual bool Insert_Location(TrackList trackList)
        {
            bool flag1 = true;
            foreach (Track current in trackList.Items)
            {
                if (current.C3JlVtdsV() <= this.Pod.CurSyncIndex && current.Operation != OperationType.Del)
                {
                    try
                    {
                        current.FilePath.ToLower();
                        // Split example: FilePath "/Dir/song.mp3" gives index 4, basePath "Dir"
                        // and file_name_base "/song.mp3", since Substring(index) keeps the slash.
                        // A path with no second slash gives index -1, Substring throws, and the
                        // track counts as failed.
                        int index = current.FilePath.IndexOf("/", 1);
                        string basePath = current.FilePath.Substring(1, index - 1);
                        // The ContainsKey check skips the call for known paths;
                        // Insert_BaseLocation repeats the same check itself.
                        if (!this.LocationIndexes.ContainsKey(basePath))
                            this.Insert_BaseLocation(basePath);
                        this.LocationCommand.Parameters["item_pid"].Value = current.DBId;
                        this.LocationCommand.Parameters["item_type"].Value = 0;
                        // When no base path was added, for example the empty basePath produced by
                        // a FilePath starting with "//", the Hashtable indexer yields null and
                        // base_location_id binds NULL.
                        this.LocationCommand.Parameters["base_location_id"].Value = this.LocationIndexes[basePath];
                        this.LocationCommand.Parameters["file_type"].Value = 1179208773;
                        this.LocationCommand.Parameters["file_name_base"].Value = current.FilePath.Substring(index);
                        // The extension code is computed from FilePathOnPC, while the name parts
                        // come from FilePath.
                        this.LocationCommand.Parameters["extension"].Value = (long)SharePodLib.Parsers.Helpers.Zk0d9Uhkf(Path.GetExtension(current.FilePathOnPC));
                        this.LocationCommand.Parameters["kind_id"].Value = this.FileKindIds[current.FileTypeDescription];
                        // This is the track's own last-modified timestamp, cast to long, not the
                        // build time that Insert_Item writes.
                        this.LocationCommand.Parameters["date_modified"].Value = (long)current.DateLastModified.TimeStamp;
                        // The size comes from the track's recorded byte count; nothing is read
                        // from disk here.
                        this.LocationCommand.Parameters["file_size"].Value = current.FileSize.ByteCount;
                        this.LocationCommand.ExecuteNonQuery();
                    }
                    catch (Exception)
                    {
                        flag1 = false;
                    }
                }
            }
            return flag1;
        }

        /// <summary>
        /// Builds the second file in the same way as Create_Library: a fresh temp path, schema
        /// errors ignored, commands prepared, one transaction, then dispose, close and register. It
        /// writes nothing to the library connection, but it reads FileKindIds, which Create_Library
        /// filled.
        /// </summary>
        public virtual void Create_Locations()
        {
            this.TempLocationsPath = this.Pod.CreateTempPath();
            this.LocationsConnection = SQLiteClass.CreateConnectionFromFile(this.TempLocationsPath);
            try
            {
                SQLiteClass.ExecuteNoneQuery(this.LocationsSchemaSql, this.LocationsConnection);
            }
            catch
            {
            }
            this.InitLocations_BaseLocation();
            this.InitLocations_Location();
            SQLiteTransaction sqLiteTransaction = this.LocationsConnection.BeginTransaction();
            // Every location row is written inside this one transaction and committed together.
            this.Insert_Location((TrackList)this.Pod.Tracks);
            sqLiteTransaction.Commit();
            this.BaseLocationCommand.Dispose();
            this.LocationCommand.Dispose();
            this.LocationsConnection.Close();
            this.Pod.DicUploadFiles[this.Pod.FileSystem.iPath.iTunesControlFolder + "iTunes_Control\\iTunes\\Locations.itlp"] = this.TempLocationsPath;
        }

        /// <summary>
        /// Only empties the six id tables; the Create_* methods have already closed the
        /// connections. The catch absorbs the NullReferenceException thrown when a table field is
        /// null, for example when Create_Library never ran.
        /// </summary>
        public void Dispose()
        {
            try
            {
                this.GenreIds.Clear();
                this.AlbumIds.Clear();
                this.ArtistIds.Clear();
                this.ComposerIds.Clear();
                this.FileKindIds.Clear();
                this.AlbumDbIds.Clear();
            }
            catch
            {
            }
            GC.SuppressFinalize(this);
        }
    }
}
