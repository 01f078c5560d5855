/*
 * Orders tracks by genre, sort artist, album, track number and title, in that order of priority,
 * and returns at the first nonzero result. When the check at the top of Compare returns true, the
 * first three keys are skipped and only track number and title decide. String keys use
 * culture-sensitive CompareTo, with null treated as empty.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace TrackSorting;

internal class TrackSortComparer : IComparer<Track>
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		int result;
		if (!lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.u33WjXDLa(4240))
		{
			// Null fields on either track count as empty.
			string genre = x.Genre ?? string.Empty;
			result = genre.CompareTo((string)GetGenre(y) ?? string.Empty);
			if (result != 0)
			{
				return result;
			}
			string sortArtist = (string)GetSortArtist(x) ?? string.Empty;
			result = sortArtist.CompareTo(y.SortArtist ?? string.Empty);
			if (result != 0)
			{
				return result;
			}
			string album = x.Album ?? string.Empty;
			result = album.CompareTo(y.Album ?? string.Empty);
			if (result != 0)
			{
				return result;
			}
		}
		// Track numbers compare as integers, so track 3 sorts before track 12 even where the text
		// order would differ.
		result = GetTrackNumber(x).CompareTo(y.TrackNumber);
		if (result != 0)
		{
			return result;
		}
		string title = x.Title ?? string.Empty;
		// Title is the last key, so tracks equal on every key compare as 0 and an unstable sort
		// such as List.Sort may leave them in any order.
		return CompareStrings(title, y.Title ?? string.Empty);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetGenre(object track)
	{
		return ((Track)track).Genre;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetSortArtist(object track)
	{
		return ((Track)track).SortArtist;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int GetTrackNumber(object track)
	{
		return ((Track)track).TrackNumber;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static int CompareStrings(object first, object second)
	{
		return ((string)first).CompareTo((string)second);
	}
}
