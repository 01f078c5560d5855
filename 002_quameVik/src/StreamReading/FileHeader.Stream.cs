using System.IO;

namespace StreamReading
{
    partial struct FileHeader
    {
        /// <summary>Reads the header's bytes as they lie in the file.</summary>
        public unsafe void Read(Stream stream)
        {
            byte[] buffer = new byte[sizeof(FileHeader)];
            stream.Read(buffer, 0, buffer.Length);
            fixed (byte* source = buffer)
            {
                this = *(FileHeader*)source;
            }
        }
    }
}
