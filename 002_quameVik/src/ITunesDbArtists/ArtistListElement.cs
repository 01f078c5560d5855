/*
 * Wraps an iPod database artist list as a database element. The constructor stores the data chunk,
 * Read parses the list, Write emits it, and GetSize reports the chunk's size. Read must run before
 * Write or GetArtistList, because the list is only created there.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using System.Runtime.CompilerServices;

namespace ITunesDbArtists
{
	internal class ArtistListElement : SharePodLib.Parsers.BaseDatabaseElement
	{
		private HvxhROD3Jg8S6eefb2R.DataChunk dataChunk;

		private SharePodLib.Parsers.iTunesDB.ArtistList artistList;

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal ArtistListElement(HvxhROD3Jg8S6eefb2R.DataChunk dataChunk)
		{
			this.dataChunk = dataChunk;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader)

		{
			base.Read(iPod, reader);
			// Each Read builds a new list, replacing any earlier one.
			artistList = new SharePodLib.Parsers.iTunesDB.ArtistList(iPod);
			ReadBaseElement(artistList, iPod, reader);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Write(System.IO.BinaryWriter writer)

		{
			artistList.Write(writer);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override int GetSize()

		{
			// The size comes from the chunk given at construction, not from the parsed list.
			return dataChunk.ypLOoBMqZ();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal SharePodLib.Parsers.iTunesDB.ArtistList GetArtistList()

		{
			return artistList;
		}

		/// <summary>
		/// Casts each argument and calls Read on the element; a mismatched type throws
		/// InvalidCastException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReadBaseElement(object element, object iPod, object reader)

		{
			((SharePodLib.Parsers.BaseDatabaseElement)element).Read((SharePodLib.IPod)iPod, (System.IO.BinaryReader)reader);
		}
	}
}
