using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers.iTunesDB;

namespace TrackComparison;

internal partial class AlbumTitleComparer : IComparer<Track>
{
	/// <summary>
	/// Orders by album, then track number, then title.
	/// </summary>
	[MethodImpl(MethodImplOptions.NoInlining)]
	public int Compare(Track x, Track y)
	{
		// A null album on x counts as empty; a null on y sorts first, because CompareTo(null)
		// returns 1.
		string album = (string)GetAlbum(x) ?? string.Empty;
		int result = album.CompareTo(y.Album);
		if (result != 0)
		{
			return result;
		}
		result = x.TrackNumber.CompareTo(GetTrackNumber(y));
		if (result != 0)
		{
			return result;
		}
		string text = x.Title ?? string.Empty;
		return text.CompareTo(y.Title);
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
