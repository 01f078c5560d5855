/*
 * Lays out a packet header as four 16-bit fields in sequence, packed on 2-byte boundaries, eight
 * bytes in all.
 */
using System.Runtime.InteropServices;
using Metadata;

namespace BinaryLayout
{
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    [Credit("Doe, Jane")]
    internal partial struct PacketHeader
    {
        public ushort Magic;
        public ushort Version;
        public ushort Flags;
        public ushort Length;
    }
}
