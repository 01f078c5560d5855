/*
 * Wraps a track list as a database element in the same way as the playlist wrapper. Each call goes
 * through static helpers that take object parameters and cast them: ReadElement and WriteElement
 * cast to BaseDatabaseElement and the reader or writer, and GetHeaderSize casts to DataChunk. Read
 * must run first, since trackList is null until it does.
 */
using SharePodLib;
using SharePodLib.Parsers;
using HvxhROD3Jg8S6eefb2R;
using SharePodLib.Parsers.iTunesDB;
using System.IO;
using System.IO.Compression;
using ICSharpCode.SharpZipLib.Zip;

namespace App.Tracks {
	class TrackListElement : BaseDatabaseElement {
		DataChunk header;
		TrackList trackList;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal TrackListElement(DataChunk header) {
			this.header = header;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal override void Read(IPod ipod, BinaryReader reader)
		{
			base.Read(ipod, reader);
			trackList = new TrackList();
			
			ReadElement(trackList, ipod, reader);
			
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal override void Write(BinaryWriter writer)
		{
						WriteElement(trackList, writer);
			
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal override int GetSize()
		{
			// Sums the header's FOmJ0NZk0 value and the track list's size; calling this before
			// Read throws NullReferenceException on trackList.
			return GetHeaderSize(header) + 
			trackList.GetSize();
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal TrackList GetTrackList()
		{
			return trackList;
		}
		/// <summary>
		/// Casts each argument and calls the element's virtual Read; a non-null argument of another
		/// type throws InvalidCastException at its cast.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void ReadElement(object element, 
			object ipod, object reader){ 
				((BaseDatabaseElement)element).Read(
					((IPod)ipod), 
					((BinaryReader)reader)); 
				}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void WriteElement
			(object element, object writer){ ((BaseDatabaseElement)element).Write(((BinaryWriter)writer)); }
		/// <summary>
		/// Only a DataChunk is accepted here; any other non-null object fails the cast.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static int GetHeaderSize(object element){ return ((DataChunk)element).FOmJ0NZk0(); }
	}
}
