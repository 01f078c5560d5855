/*
 * Reads and writes a section whose four-character identifier must validate as "mhsd", together
 * with the child sections it holds. Read takes the header fields, reads a child count, then parses
 * that many DataSectionHeader children. Write emits the header fields and the current number of
 * children, then the children in list order. GetSize adds up the header size and each child's
 * size, and LoadFromImageFormats appends a child built from an image format.
 */
using System;
using System.Collections.Generic;

namespace ArtworkData
{
    class ArtworkIndex : SharePodLib.Parsers.BaseDatabaseElement
    {
        /// <summary>
        /// Child sections in stream order; Read and LoadFromImageFormats append to it, and Write
        /// and GetSize walk it in list order.
        /// </summary>
        List<DatabaseElements.DataSectionHeader> entries;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod a, System.IO.BinaryReader b)
        {
            base.Read(a, b);
            _identifier = b.ReadChars(4);
            _headerSize = b.ReadInt32();
            ValidateHeader("mhsd");
            // The child count sits inside the header, so it must be read before ReadToHeaderEnd
            // moves past the remaining header bytes.
            int c = b.ReadInt32();
            ReadToHeaderEnd(b);
            for (int d = 0; d < c; d++)
            {
                var e = new DatabaseElements.DataSectionHeader();
                e.Read(a, b);
                entries.Add(e);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(System.IO.BinaryWriter a)
        {
            a.Write(_identifier);
            a.Write(_headerSize);
            // Writes the live count rather than the count that was read, so children appended by
            // LoadFromImageFormats are included.
            a.Write(entries.Count);
            a.Write(_unusedHeader);
            for (int i = 0; i < entries.Count; ++i)
            {
                entries[i].Write(a);
            }
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            int e = 0;
            // For example, a header size of 96 with children of 20 and 30 bytes gives 146.
            e = _headerSize;
            for (int i = 0; i < entries.Count; ++i)
            {
                e += entries[i].GetSize();
            }
            return e;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public System.Collections.Generic.IEnumerable<DatabaseElements.DataSectionHeader> GetEntries()
        {
            // Yields lazily over the live list, so adding entries while a caller is still
            // enumerating makes List<T> throw InvalidOperationException.
            foreach (var f in entries)
            {
                yield return f;
            }
            yield break;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void LoadFromImageFormats(SharePodLib.Parsers.Artwork.IPodImageFormat a)
        {
            var c = new DatabaseElements.DataSectionHeader();
            c.SetCounts(a.ImageSize, a.FormatId);
            entries.Add(c);
        }
    }
}
