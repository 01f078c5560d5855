/*
 * Orders tracks by album, then track number, then title, and returns at the first key that
 * differs. String keys use String.CompareTo, which follows the current culture.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace TrackComparison;

internal partial class AlbumTitleComparer : IComparer<Track>
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		// A null album, or title, on either track counts as empty.
		string album = (string)GetAlbum(x) ?? string.Empty;
		int result = album.CompareTo(y.Album ?? string.Empty);
		if (result != 0)
		{
			return result;
		}
		// Track numbers compare as integers, so within one album track 2 sorts before track 10.
		result = x.TrackNumber.CompareTo(GetTrackNumber(y));
		if (result != 0)
		{
			return result;
		}
		string text = x.Title ?? string.Empty;
		return text.CompareTo(y.Title ?? string.Empty);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public AlbumTitleComparer()
	{
		DvWBKeLcrpZrn8qZY8ki(this);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetAlbum(object track)
	{
		return ((Track)track).Album;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int GetTrackNumber(object track)
	{
		return ((Track)track).TrackNumber;
	}
}
