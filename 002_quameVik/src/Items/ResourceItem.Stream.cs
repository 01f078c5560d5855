using System.IO;
using System.Runtime.InteropServices;

namespace Items
{
    partial struct ResourceItem
    {
        /// <summary>Reads the item's bytes as they lie in the file.</summary>
        public unsafe void CkH3F4TB7(Stream stream)
        {
            byte[] buffer = new byte[sizeof(ResourceItem)];
            stream.Read(buffer, 0, buffer.Length);
            fixed (byte* source = buffer)
            {
                this = *(ResourceItem*)source;
            }
        }

        /// <summary>Writes the item's bytes in the layout that CkH3F4TB7 reads.</summary>
        public unsafe void EsGJtfpaE(Stream stream)
        {
            byte[] buffer = new byte[sizeof(ResourceItem)];
            fixed (ResourceItem* source = &this)
            {
                Marshal.Copy((System.IntPtr)source, buffer, 0, buffer.Length);
            }
            WriteBytes(stream, buffer, 0, buffer.Length);
        }
    }
}
