using System;
using System.IO;

namespace Entries
{
    partial struct ResourceEntry
    {
        /// <summary>Reads the entry's bytes as they lie in the file.</summary>
        public unsafe void bdd(Stream stream)
        {
            byte[] buffer = new byte[sizeof(ResourceEntry)];
            ReadBytes(stream, buffer, 0, buffer.Length);
            fixed (byte* source = buffer)
            {
                this = *(ResourceEntry*)source;
            }
        }

        /// <summary>Writes the entry's bytes in the layout that bdd reads.</summary>
        public unsafe void BJlJ81IHQ(Stream stream)
        {
            byte[] buffer = new byte[sizeof(ResourceEntry)];
            fixed (ResourceEntry* source = &this)
            {
                CopyFromUnmanaged((IntPtr)source, buffer, 0, buffer.Length);
            }
            WriteBytes(stream, buffer, 0, buffer.Length);
        }
    }
}

namespace aj
{
    /// <summary>The type word of a resource entry.</summary>
    internal enum EntryType : ushort
    {
    }
}
