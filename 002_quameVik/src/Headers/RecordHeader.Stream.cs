using System.IO;

namespace Headers
{
    partial struct RecordHeader
    {
        /// <summary>Reads the header's bytes as they lie in the file.</summary>
        public unsafe void bdh(Stream stream)
        {
            byte[] buffer = new byte[sizeof(RecordHeader)];
            ReadBytes(stream, buffer, 0, buffer.Length);
            fixed (byte* source = buffer)
            {
                this = *(RecordHeader*)source;
            }
        }
    }
}
