using System.IO;

namespace BinaryLayout
{
    /// <summary>Reads and writes a packed struct as the bytes it is made of, as the files store it.</summary>
    internal static class StructStream
    {
        public static unsafe T Read<T>(Stream stream) where T : unmanaged
        {
            byte[] buffer = new byte[sizeof(T)];
            stream.Read(buffer, 0, buffer.Length);
            fixed (byte* source = buffer)
            {
                return *(T*)source;
            }
        }

        public static unsafe void Write<T>(Stream stream, T value) where T : unmanaged
        {
            byte[] buffer = new byte[sizeof(T)];
            fixed (byte* target = buffer)
            {
                *(T*)target = value;
            }
            stream.Write(buffer, 0, buffer.Length);
        }
    }

    partial struct PacketHeader
    {
        public void Write(Stream stream) { StructStream.Write(stream, this); }
    }
}

// The read and write halves of the other packed structs, which their own files call.
namespace Entries
{
    partial struct ResourceEntry
    {
        public void Read(Stream stream) { this = BinaryLayout.StructStream.Read<ResourceEntry>(stream); }

        public void Write(Stream stream) { BinaryLayout.StructStream.Write(stream, this); }
    }
}

namespace Items
{
    partial struct ResourceItem
    {
        public void Read(Stream stream) { this = BinaryLayout.StructStream.Read<ResourceItem>(stream); }

        public void Write(Stream stream) { BinaryLayout.StructStream.Write(stream, this); }
    }
}

namespace Records2
{
    partial struct ResourceRecord
    {
        public void Read(Stream stream) { this = BinaryLayout.StructStream.Read<ResourceRecord>(stream); }
    }
}

namespace Headers
{
    partial struct RecordHeader
    {
        public void Read(Stream stream) { this = BinaryLayout.StructStream.Read<RecordHeader>(stream); }
    }
}

namespace StreamReading
{
    partial struct FileHeader
    {
        public void Read(Stream stream) { this = BinaryLayout.StructStream.Read<FileHeader>(stream); }
    }
}

namespace aj
{
    /// <summary>The type word of a resource entry.</summary>
    internal enum EntryType : ushort
    {
    }
}
