/*
 * Reads and writes one string record. Write emits the base element's output, then four 32-bit
 * integers (Flags, the text byte length and two values kept as read), then the text as UTF-16LE
 * bytes, then any padding. Read takes the same four integers and text from the reader and keeps
 * whatever the section size leaves over as padding, which Write returns unchanged. ComputeSize
 * adds the header size, the text bytes, 16 for the integers and the padding length.
 */
using System;
using System.IO;
using System.Text;
using SharePodLib;

namespace StringElements
{
    internal class StringElement : VFuc8lZO75IqowarWik.DataElementBase
    {
        private int stringLength;
        protected int Flags;
        private int unknown1;
        private int unknown2;
        private string data;
        private byte[] padding;

        public override string Data
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return data;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            set
            {
                data = value;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [System.Runtime.CompilerServices.SpecialName]
        public int GetFlags()
        {
            return Flags;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [System.Runtime.CompilerServices.SpecialName]
        public void SetFlags(int value)
        {
            Flags = value;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public StringElement()
        {
            // A new element has Flags 1, unknown1 1, an empty string and no padding.
            Flags = 1;
            stringLength = 0;
            data = string.Empty;
            unknown1 = 1;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public StringElement(int value)
            : this()
        {
            // Runs the parameterless constructor first, then stores value in the inherited axk.
            axk = value;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod, BinaryReader reader)
        {
            Flags = reader.ReadInt32();
            stringLength = reader.ReadInt32();
            unknown1 = reader.ReadInt32();
            unknown2 = reader.ReadInt32();
            // Encoding.Unicode decodes the bytes as UTF-16 little-endian, two bytes per character:
            // 10 bytes give 5 characters.
            byte[] bytes = reader.ReadBytes(stringLength);
            data = Encoding.Unicode.GetString(bytes);
            // Padding is what _sectionSize leaves after the header, the 16 bytes of integers and
            // the text. With _sectionSize 60, _headerSize 24 and 10 text bytes, 10 padding bytes
            // are read; zero or less reads none.
            int remaining = _sectionSize - (stringLength + _headerSize + 16);
            if (remaining > 0)
            {
                padding = reader.ReadBytes(remaining);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            base.Write(writer);
            byte[] bytes = new byte[0];
            if (data != null)
            {
                bytes = Encoding.Unicode.GetBytes(data);
            }
            writer.Write(Flags);
            // The length is recomputed from the current data, so an edited string keeps its length
            // field consistent.
            writer.Write(bytes.Length);
            writer.Write(unknown1);
            writer.Write(unknown2);
            writer.Write(bytes);
            if (padding != null)
            {
                writer.Write(padding);
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int ComputeSize()
        {
            int size = _headerSize;
            if (data != null)
            {
                size += Encoding.Unicode.GetByteCount(data);
            }
            size += 16;
            if (padding != null)
            {
                size += padding.GetLength(0);
            }
            return size;
        }
    }
}
