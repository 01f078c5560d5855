/*
 * Wraps a playlist list as a database element. Read lets the base class read first, then builds a
 * new PlaylistList and fills it from the same reader. Write passes the writer only to the playlist
 * list. GetSize adds the header chunk's FOmJ0NZk0 value to the list's own size. Read must run
 * before Write, GetSize or GetPlaylistList, because playlistList stays null until then.
 */
using SharePodLib;
using SharePodLib.Parsers;
using HvxhROD3Jg8S6eefb2R;
using SharePodLib.Parsers.iTunesDB;
using System.IO;
using System.IO.Compression;
using ICSharpCode.SharpZipLib.Zip;

namespace App.Playlists {
	class PlaylistListElement : BaseDatabaseElement {
		DataChunk header;
		PlaylistList playlistList;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal PlaylistListElement(DataChunk header) {
			this.header = header;
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal override void Read(IPod ipod,  BinaryReader reader)
		{
			base.Read(ipod, reader);
			// Each Read replaces the list with a fresh instance, so reading twice drops the
			// earlier contents.
			playlistList = new PlaylistList();
			playlistList.Read(ipod, reader);
			
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal override void Write(BinaryWriter writer)
		{
						playlistList.Write(writer);
			
		}
		
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal override int GetSize()
		{
			return header.FOmJ0NZk0() + 
			playlistList.GetSize();
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal PlaylistList GetPlaylistList()
		{
			return playlistList;
		}
	}
}
