/*
 * Wraps an artwork index behind a header element supplied at construction. Read consumes the base
 * element data, then builds a new ArtworkIndex and lets it read from the same reader. Write
 * delegates only to that index, while GetSize adds the header's size to the index's size. Read
 * must run before Write, GetSize or Items, because the index is created only there.
 */
namespace PodSync.Containers
{
    using System.Diagnostics.CodeAnalysis;
    using System.IO;
    using System.Runtime.CompilerServices;
    using ArtworkData;
    using DatabaseElements3;
    using SharePodLib;
    using SharePodLib.Parsers;

    internal class ContainerElement : BaseDatabaseElement
    {
        private PodHeaderElement header;

        private ArtworkIndex items;

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal ContainerElement(PodHeaderElement header)
        {
            this.header = header;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);

            // A fresh index on each call, so reading again replaces any earlier contents.
            items = new ArtworkIndex();

            items.Read(ipod, reader);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            // Only the index is written; the header given to the constructor counts in GetSize but
            // is not written here.
            items.Write(writer);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            // For example, a 24-byte header and a 200-byte index give 224.
            return header.GetHeaderSize() + items.GetSize();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        [SpecialName]
        internal ArtworkIndex Items()
        {
            return items;
        }
    }
}
