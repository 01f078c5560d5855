/*
 * Writes every header in Chunks to a stream, one after another in array order; Chunks must be set
 * before the call.
 */
using System.IO;
using System.Runtime.InteropServices;
using BinaryLayout;
using Metadata;

namespace RecordWriting
{
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    [Credit("Doe, Jane")]
    internal struct PacketCollection
    {
        public PacketHeader[] Chunks;

        public void WriteAllChunks(Stream stream)
        {
            PacketHeader[] chunks = Chunks;
            for (int i = 0; i < chunks.Length; i++)
            {
                // Write is called on a local copy of each struct element, not on the array slot
                // itself.
                PacketHeader chunk = chunks[i];
                chunk.Write(stream);
            }
        }
    }
}
