/*
 * Serializes the device's track list as a header followed by one TrackEntry per track, while
 * reading and the gI0yhQVn8N computation throw. The header is built from _count, _headerPrefix,
 * _headerSize and _headerPadding. The tracks come from the inherited _iPod field.
 */
using System;
using System.IO;
using System.Runtime.CompilerServices;
using CMuWbC8pXNhMgGD0xmf;
using hMD1tpF7voKVEw1CUIx;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;

namespace Tracks
{
	internal class TrackListElement : BaseDatabaseElement
	{
		private int _count;

		private byte[] _headerPrefix;

		private byte[] _headerPadding;

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Read(IPod device, BinaryReader reader)
		{
			// Always throws, so this element can only be written, never parsed from a stream.
			throw new Exception(StringTable.egc(478800));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Write(BinaryWriter writer)
		{
			// Write order is the output layout: count, prefix bytes, header size, padding, then
			// the track entries.
			WriteBytes(writer, ToITunesFormat(_count));
			WriteBytes(writer, _headerPrefix);
			writer.Write(Helpers.IntToITunesSDFormat(_headerSize));
			WriteBytes(writer, _headerPadding);
			foreach (Track track in ((TrackList)GetTracks(_iPod)).Items)
			{
				// Each track gets a new TrackEntry that writes its bytes directly after the
				// previous one.
				TrackEntry entry = new TrackEntry(track);
				entry.Write(writer);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override int gI0yhQVn8N()
		{
			// Always throws, whatever the element's state.
			throw new Exception(StringTable.egc(478890));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetTracks(object device)
		{
			return ((IPod)device).Tracks;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ToITunesFormat(int value)
		{
			return Helpers.IntToITunesSDFormat(value);
		}

		/// <summary>
		/// A null _headerPrefix or _headerPadding passed here makes BinaryWriter.Write throw
		/// ArgumentNullException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteBytes(object writer, object bytes)
		{
			((BinaryWriter)writer).Write((byte[])bytes);
		}
	}
}
