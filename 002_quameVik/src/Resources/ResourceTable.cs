/*
 * Reads and writes a resource table made of a 16-bit flags word and, only when the flags are
 * nonzero, a count, a 32-bit checksum and that many ResourceEntry records. Read and Write2 use the
 * same order and the same early stop on zero flags.
 */
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Entries;

namespace Resources
{
	[StructLayout(LayoutKind.Sequential, Pack = 2), Metadata.Credit("Doe, Jordan")]
	struct ResourceTable
	{
		public ushort Flags;

		public ushort Count;

		public uint Checksum;

		public global::Entries.ResourceEntry[] Entries;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public ResourceTable(Stream stream)
		{
			this = default(ResourceTable);
			Read(stream);
		}

		/// <summary>
		/// The low byte of Flags selects the kind, so 0x0103 gives 3.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining), SpecialName]
		public KGbwjGJL7EaxjB29qRQ.EntryKind GetKind() => (KGbwjGJL7EaxjB29qRQ.EntryKind)((uint)Flags & 0xFFu);

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Read(Stream stream)
		{
			BinaryReader reader = new BinaryReader(stream);
			Flags = reader.ReadUInt16();
			if (Flags == 0)
			{
				// With zero flags, Count and Checksum stay 0 and Entries stays null.
				return;
			}
			Count = reader.ReadUInt16();
			Checksum = ReadUInt32From(reader);
			Entries = new global::Entries.ResourceEntry[Count];
			for (int index = 0; index < Entries.Length; index++)
			{
				// Indexing the array calls Read on the stored element itself, so the parsed fields
				// stay in the array.
				Entries[index].Read(stream);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Write2(Stream stream)
		{
			BinaryWriter writer = new BinaryWriter(stream);
			writer.Write(Flags);
			if (Flags == 0)
			{
				return;
			}
			writer.Write(Count);
			WriteUInt32To(writer, Checksum);
			// Entries.Length, not Count, decides how many entries are written.
			foreach (global::Entries.ResourceEntry entry in Entries)
			{
				entry.Write(stream);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static uint ReadUInt32From(object reader) => ((BinaryReader)reader).ReadUInt32();

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteUInt32To(object writer, uint value)
		{
			((BinaryWriter)writer).Write(value);
		}
	}
}
