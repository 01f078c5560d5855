/*
 * Wraps an ImageList as a database element: Read reads the base element's data and then the image
 * list from the same reader, and Write emits only the list. GetSize adds the header size of the
 * PodHeaderElement given to the constructor to the list's size. Read must run before Write,
 * GetSize or GetImageList, because Read is what creates the list.
 */
using System.IO;

using SharePodLib.Parsers.Artwork;
using SharePodLib.Parsers;
using SharePodLib;
using DatabaseElements3;

namespace App.Storage.Images
{
	internal class ArtworkElement : BaseDatabaseElement
	{
		
		private PodHeaderElement header;
		
		private ImageList imageList;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal ArtworkElement(PodHeaderElement header)
		{
			this.header = header;
		}
		
		internal override void Read(IPod iPod, BinaryReader file)
		{
            // IsLegacyFormat returns false, so the base data is read first, moving the reader past
            // it before the list is parsed.
            if (!IsLegacyFormat())
            {
                base.Read(iPod, file);
            }
            imageList = new ImageList();
            imageList.Read(iPod, file);
        }
		
		internal override void Write(BinaryWriter file)
		{
			// Only the list is written here; the base element's Write is not called.
			imageList.Write(file);
		}
		
		internal override int GetSize()
		{
            // The header size comes from the constructor's PodHeaderElement, not from data this
            // element read.
            return this.header.GetHeaderSize() + imageList.GetSize();
		}
		
		internal ImageList GetImageList()
		{
            return imageList;
		}

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool HasArtworkSupport()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsLegacyFormat()
        {
            return false;
        }
	}
}
