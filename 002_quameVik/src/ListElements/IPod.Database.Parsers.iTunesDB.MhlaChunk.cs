/*
 * Reads a list chunk: after the header, it reads count child records into albumItems, each built
 * with the header's per-item value. Writing emits only the header, with a fixed 60 and an item
 * count of zero, so ComputeSize returns just the header size.
 */
using System.Collections.Generic;
using System.IO;

namespace ListElements
{
    internal class ListElement : vShGgruglGO7eX761BQ.HeaderedElement
    {
        //the items at the end of this list
        private List<ieaYh7YvwI6bFYmDKYu.ChildRecord> albumItems;
        //value handed on to each item
        private int albSize;
        //number of items
        private int count;

        internal override void Read(SharePodLib.IPod pod, BinaryReader file)
        {
            _identifier = file.ReadChars(4);
            _headerSize = file.ReadInt32();
            albSize = file.ReadInt32();
            count = file.ReadInt32();
            ValidateHeader(ErrorMessages.StringTable.tiUnfoZPe(518632));
            ReadToHeaderEnd(file);

            // When count is zero, the loop never runs and albumItems stays null.
            for (int i = 0; i < count; ++i)
            {
                if (albumItems == null)
                {
                    albumItems = new System.Collections.Generic.List<ieaYh7YvwI6bFYmDKYu.ChildRecord>();
                }

                // Every item gets the same albSize read from this header.
                ieaYh7YvwI6bFYmDKYu.ChildRecord newAlbumItem = new ieaYh7YvwI6bFYmDKYu.ChildRecord(albSize);
                newAlbumItem.Read(pod, file);
                albumItems.Add(newAlbumItem);
            }
        }

        internal override void Write(BinaryWriter file)
        {
            file.Write(_identifier);
            file.Write(_headerSize);
            file.Write(60);
            // no items are written
            file.Write(0);
            file.Write(_unusedHeader);
        }

        internal override int ComputeSize()
        {
            return _headerSize;
        }

        public void InitializeHeader()
        {
            // The 88-byte filler is written as is, with its first byte set to 60.
            _unusedHeader = new byte[88];
            _unusedHeader[0] = 60;
        }
    }
}
