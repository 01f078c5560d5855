/*
 * Holds a playlist list next to a header object. Read first runs the base read and then parses a
 * new PlaylistList from the same reader. Write emits only that list. GetSize adds a value from the
 * header to the list's own size. ReadElement and WriteElement cast their object arguments back to
 * the element, pod and reader or writer types and forward the call.
 */
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using System.IO;
using System.Runtime.CompilerServices;

namespace PlaylistDatabase;

internal class PlaylistContainer : BaseDatabaseElement
{
	private r.du header;

	private PlaylistList playlists;

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal PlaylistContainer(r.du header)
	{
		this.header = header;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Read(IPod pod, BinaryReader fh)
	{
		base.Read(pod, fh);
		playlists = new PlaylistList();
		ReadElement(playlists, pod, fh);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Write(BinaryWriter fh)
	{
		// This needs a prior Read, because playlists stays null until then.
		WriteElement(playlists, fh);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override int GetSize()
	{
		return header.iocLCFTPu() + playlists.GetSize();
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal PlaylistList GetPlaylists()
	{
		return playlists;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void ReadElement(object element, object pod, object reader)
	{
		((BaseDatabaseElement)element).Read((IPod)pod, (BinaryReader)reader);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteElement(object element, object writer)
	{
		((BaseDatabaseElement)element).Write((BinaryWriter)writer);
	}
}
