/*
 * Holds a chunk carrying a rating, a UTF-16 little-endian text payload, two uninterpreted integers
 * and any leftover bytes, and round-trips them through a binary stream. Read fills the fields
 * after the base header, and Write emits the base header and then the same fields in the same
 * order. ComputeLength must agree with what Write emits.
 */
using System.Runtime.CompilerServices;

namespace TitleChunkModels
{
    internal class TitleChunk : ChunkCore.DataElementBase
    {
        public override string Data
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return data;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                data = value;
            }
        }

        protected int rating;

        private int dataLength;

        private int unknown1;

        private int unknown2;

        private string data;

        private byte[] trailingBytes;

        public int Rating
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return rating;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                rating = value;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader)
        {
            rating = reader.ReadInt32();
            dataLength = ReadInt32Value(reader);
            unknown1 = ReadInt32Value(reader);
            unknown2 = ReadInt32Value(reader);
            byte[] bytes = reader.ReadBytes(dataLength);
            data = System.Text.Encoding.Unicode.GetString(bytes);
            // The 16 covers the four 32-bit values read above, and anything the section size
            // leaves beyond the header, those values and the text is kept raw; for example, a
            // 60-byte section with a 24-byte header and 10 text bytes leaves 60-(10+24+16) = 10
            // trailing bytes.
            int remaining = _sectionSize - (dataLength + _headerSize + 16);
            // Trailing bytes are read only when the remainder is positive; otherwise the field
            // keeps whatever value it already had.
            if (remaining > 0)
            {
                trailingBytes = reader.ReadBytes(remaining);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(System.IO.BinaryWriter writer)
        {
            base.Write(writer);
            // A null Data writes a zero length and no text bytes, which matches ComputeLength
            // adding nothing for the text.
            byte[] bytes = new byte[0];
            if (data != null)
            {
                bytes = (byte[])EncodeUnicode(System.Text.Encoding.Unicode, data);
            }
            writer.Write(rating);
            // The length comes from the freshly encoded text rather than the value read, so
            // setting Data to a longer or shorter string keeps the written length consistent.
            WriteInt32Value(writer, bytes.Length);
            writer.Write(unknown1);
            writer.Write(unknown2);
            writer.Write(bytes);
            if (trailingBytes != null)
            {
                WriteByteArray(writer, trailingBytes);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int ComputeLength()
        {
            int length = _headerSize;
            if (data != null)
            {
                length += System.Text.Encoding.Unicode.GetByteCount(data);
            }
            length += 16;
            if (trailingBytes != null)
            {
                length += trailingBytes.GetLength(0);
            }
            return length;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt32Value(object reader)
        {
            return ((System.IO.BinaryReader)reader).ReadInt32();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object EncodeUnicode(object encoding, object text)
        {
            return ((System.Text.Encoding)encoding).GetBytes((string)text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteInt32Value(object writer, int value)
        {
            ((System.IO.BinaryWriter)writer).Write(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteByteArray(object writer, object bytes)
        {
            ((System.IO.BinaryWriter)writer).Write((byte[])bytes);
        }
    }
}
