using System.IO;
using System.Runtime.InteropServices;
using Metadata;

namespace StreamReading
{
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    [Credit("Doe, Jane")]
    internal unsafe partial struct FileHeader
    {
        public ushort Signature;
        public ushort MajorVersion;
        public ushort MinorVersion;
        public ushort HeaderLength;
        public ushort Flags;
        public ushort RecordCount;
        public ushort Reserved1;
        public ushort Reserved2;
        public ushort Reserved3;
        public ushort Checksum;
        public ushort CreatedYear;
        public ushort CreatedMonth;
        public ushort CreatedDay;
        public ushort CreatedHour;
        /// <summary>
        /// Four shorts, eight bytes, in the middle of the header; the fixed buffers make the struct
        /// unsafe.
        /// </summary>
        public fixed short Padding[4];
        public ushort Offset;
        public ushort RecordLength;
        public fixed short Extra[10];
        /// <summary>
        /// With Pack 2 there is no gap before this uint: 16 ushorts make 32 bytes, the two fixed
        /// buffers add 28, and the uint adds 4, 64 bytes in all.
        /// </summary>
        public uint Crc;

        public FileHeader(Stream stream)
        {
            // Zeroes every field first, since a struct constructor must assign this before calling
            // an instance method.
            this = default(FileHeader);
            Read(stream);
        }
    }
}
