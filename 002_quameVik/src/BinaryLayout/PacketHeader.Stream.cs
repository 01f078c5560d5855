using System.IO;
using System.Runtime.InteropServices;

namespace BinaryLayout
{
    partial struct PacketHeader
    {
        /// <summary>Writes the header's bytes in its packed layout.</summary>
        public unsafe void Write(Stream stream)
        {
            byte[] buffer = new byte[sizeof(PacketHeader)];
            fixed (PacketHeader* source = &this)
            {
                Marshal.Copy((System.IntPtr)source, buffer, 0, buffer.Length);
            }
            stream.Write(buffer, 0, buffer.Length);
        }
    }
}
