/*
 * Reads a table header holding an identifier, header size, entry type and entry count, then reads
 * that many child entries, each built with the table's type. Writing produces only a header: the
 * identifier, the header size, fixed values where type and count were read, and the stored padding
 * bytes. ComputeSize matches this by returning the header size alone.
 */
using System;
using System.Collections.Generic;
using UbyehoqfwhUxb7eN4Cc;

namespace App.Tables
{
    class EntryTableSection : B0U12gbuFe1lTYjwxYg.RYAoPJbZUj9N1Bnmedu
    {
        private List<nAcL6oqcXBEqt20cK1F> _children = new List<nAcL6oqcXBEqt20cK1F>();
        private Int32 _numChildren;
        private Int32 _type;

        /// <summary>
        /// Write emits this buffer, so it needs a value first; this fills 88 bytes with 60 in the
        /// first.
        /// </summary>
        public void InitUnusedHeader()
        {
            _unusedHeader = new byte[88];
            _unusedHeader[0] = 60;
        }
        internal override void Write(System.IO.BinaryWriter bw)
        {
            bw.Write(_identifier);
            WriteInt32(bw, _headerSize);
            // Both literals are ints and take four bytes each, e.g. 4 + 4 + 4 + 4 + 88 = 104 bytes
            // written with InitUnusedHeader's buffer.
            bw.Write(60);
            bw.Write(0);
            WriteByteArray(bw, _unusedHeader);
        }
        internal override Int32 ComputeSize()
        {
            return _headerSize;
        }
        internal override void Read(SharePodLib.IPod pod, System.IO.BinaryReader br)
        {
            Int32 i;
            nAcL6oqcXBEqt20cK1F type;
            _identifier = (Char[])ReadCharArray(br, 0x4);
            _headerSize = br.ReadInt32();
            _type = br.ReadInt32();
            _numChildren = br.ReadInt32();
            ValidateHeader(lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(483058));
            ReadToHeaderEnd(br);
            i = 0;
            // A count of zero or less reads no children; each child gets the same _type.
            while (i < _numChildren)
            {
                type = new nAcL6oqcXBEqt20cK1F(_type);
                type.Read(pod, br);
                _children.Add(type);
                i = i + 1;
            }
        }
        /// <summary>
        /// These helpers cast their object arguments, so another type throws InvalidCastException.
        /// </summary>
        internal static object ReadCharArray(object reader, int count)
        {
            return ((System.IO.BinaryReader)reader).ReadChars(count);
        }
        internal static void WriteInt32(object writer, int value)
        {
            ((System.IO.BinaryWriter)writer).Write(value);
        }
        internal static void WriteByteArray(object writer, object data)
        {
            ((System.IO.BinaryWriter)writer).Write((byte[])data);
        }
    }
}
