/*
 * Merges per-track play statistics into the database's tracks, pairing each stats entry with the
 * track at the same position, then deletes the device's play-counts file.
 */
using System;
using System.Linq;
using quameVik.Device;
using PlayData;
using ResourceStrings;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using SharePodLib.CommonIO;
using SharePodLib.DataTypes;
using TrackLibrary;

internal class PlayCountSyncer {
    private TrackSource trackSource;
    private MusicDatabase database;
    public void SyncPlayCounts() {

        if (!StringTable.vLN4BZIRx(4612)) {
            return;
        }
        if (trackSource == null) {
            return;
        }
        // Pairing is by position, so any length mismatch aborts with nothing changed.
        if (trackSource.FOmJ0NZk0() != database.dzt.Count) {
            return;
        }

        int index = 0;
        foreach (PlayStatsElement stats in trackSource.pYu3ZBeC7())
        {
            Track track = database.dzt[index];
            // New plays add to the stored total; a zero count leaves the total and last-played
            // date untouched.
            if (stats.PlayCount() > 0)
            {
                track.PlayCount = track.PlayCount + stats.PlayCount();
                track.DateLastPlayed = new IPodDateTime(stats.LastPlayed());
            }
            // Ratings are overwritten whenever they differ, even without new plays.
            if (track.Rating.StarRating != stats.Stars())
            {
                track.Rating = new IPodRating(stats.Stars());
            }
            index++;
        }

        // Deletion is reached only after the full merge; every early return leaves the file in
        // place.
        string playCountsPath = database.iPod.FileSystem.iPath.iTunesPlayCountsPlist;
        database.iPod.FileSystem.DeleteFile(database.iPod.MobileAfcHandle, playCountsPath);
    }
}
