using System.IO;

namespace Records2
{
    partial struct ResourceRecord
    {
        /// <summary>Reads the record's bytes as they lie in the file.</summary>
        public unsafe void bdr(Stream stream)
        {
            byte[] buffer = new byte[sizeof(ResourceRecord)];
            ReadBytes(new BinaryReader(stream), buffer, 0, buffer.Length);
            fixed (byte* source = buffer)
            {
                this = *(ResourceRecord*)source;
            }
        }
    }
}
