/*
 * Wraps an image album list as one database element. Read lets the base class read first, then
 * fills a new ImageAlbumList from the same reader. Write emits only that list, and ComputeSize
 * adds the header size taken from the PodHeaderElement given at construction. Read must run before
 * Write, ComputeSize or AlbumList, since albumList is only created there.
 */
using System.IO;
using System.Runtime.CompilerServices;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;
using DatabaseElements3;

namespace DatabaseElements2 {
	internal class AlbumArtworkElement : BaseDatabaseElement {
		/// <summary>
		/// Used only by ComputeSize to size this element's header.
		/// </summary>
		private PodHeaderElement header;
		private ImageAlbumList albumList;

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal AlbumArtworkElement(PodHeaderElement header) {
			this.header = header;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Read(IPod a, BinaryReader b) {
			// The base read runs first, so the album list is read from wherever the base leaves
			// the reader.
			base.Read(a, b);
			albumList = new ImageAlbumList();
			ReadElement(albumList, a, b);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override void Write(BinaryWriter a) {
			// base.Write is not called here, so only the album list is written.
			WriteElement(albumList, a);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal override int ComputeSize() {
			return GetHeaderSize(header) + albumList.ComputeSize();
		}

		internal ImageAlbumList AlbumList {
			[MethodImpl(MethodImplOptions.NoInlining)]
			get {
				return albumList;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReadElement(object a, object b, object e) {
			((BaseDatabaseElement)a).Read((IPod)b, (BinaryReader)e);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteElement(object a, object b) {
			((BaseDatabaseElement)a).Write((BinaryWriter)b);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetHeaderSize(object a) {
			return ((PodHeaderElement)a).GetHeaderSize();
		}
	}
}
