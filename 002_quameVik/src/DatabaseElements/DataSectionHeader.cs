/*
 * Reads and writes a section header with a fixed layout: a four-character identifier, the header
 * size, the section size, a section type and two counts, followed by padding. Read and Write
 * handle these fields in the same order. SetCounts prepares a header for writing from counts that
 * the caller supplies.
 */
using System.IO;

using SharePodLib;
using SharePodLib.Parsers;

namespace DatabaseElements
{
    internal class DataSectionHeader : BaseDatabaseElement
    {
        private uint _sectionType;
        private uint _entryCount;
        private uint _totalCount;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod pod, BinaryReader reader)
        {
            base.Read(pod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            // Runs the base-class header check once the identifier and header size are read,
            // before any later field is consumed.
            ValidateHeader(ResourceStrings.StringTable.fPWJxQAdM(522194));
            _sectionSize = reader.ReadInt32();
            _sectionType = reader.ReadUInt32();
            _entryCount = reader.ReadUInt32();
            _totalCount = reader.ReadUInt32();
            ReadToHeaderEnd(reader);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            // Pm7WrqOLqC returns _sectionSize itself, so the section size written is the value
            // last stored, not a recomputed one.
            _sectionSize = Pm7WrqOLqC();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write(_sectionType);
            writer.Write(_entryCount);
            writer.Write(_totalCount);
            writer.Write(_unusedHeader);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int Pm7WrqOLqC()
        {
            return _sectionSize;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public uint EntryCount()
        {
            return _entryCount;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public uint TotalCount()
        {
            return _totalCount;
        }

        /// <summary>
        /// The total count is the first argument and the entry count the second, the reverse of the
        /// order in which the fields are written.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void SetCounts(uint totalCount, uint entryCount)
        {
            _identifier = ResourceStrings.StringTable.fPWJxQAdM(522206).ToCharArray();
            // _headerSize must already hold a value, for example from Read, that is at least
            // _requiredHeaderSize. With a header size of 96 and a required size of 24, this gives
            // 72 zero bytes. A smaller header size makes the length negative, and the allocation
            // throws.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            _totalCount = totalCount;
            _entryCount = entryCount;
        }
    }
}
