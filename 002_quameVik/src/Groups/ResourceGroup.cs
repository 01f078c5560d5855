/*
 * Models a resource group as a 6-byte header of key, flags and item count, followed by that many
 * ResourceItem records. Read fills the header through a BinaryReader and then builds each item
 * from the same stream. Write3 emits the same fields in the same order, so a written group reads
 * back the same. Initial yields an empty group whose flags are 1.
 */
using System.IO;
using Items;

namespace Groups
{
	[global::System.Runtime.InteropServices.StructLayout(global::System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 2), Metadata.Credit("Doe, Jordan")]
	struct ResourceGroup
	{
		public ushort Key;

		public ushort Flags;

		public ushort ItemCount;

		public ResourceItem[] Items;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public ResourceGroup(ushort key, ushort flags, ushort itemCount)
		{
			Key = key;
			Flags = flags;
			ItemCount = itemCount;
			// Items starts empty whatever itemCount is. Write3 indexes the first ItemCount
			// elements, so Items must hold at least that many before it runs.
			Items = new ResourceItem[0];
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public ResourceGroup(Stream stream)
		{
			this = default(ResourceGroup);
			Read(stream);
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining), System.Runtime.CompilerServices.SpecialName]
		public static ResourceGroup Initial() => new ResourceGroup(0, 1, 0);

		/// <summary>
		/// The 6 counts the three ushort header fields. The item part uses Items.Length, not
		/// ItemCount.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining), System.Runtime.CompilerServices.SpecialName]
		public unsafe int GetByteSize() => 6 + Items.Length * sizeof(ResourceItem);

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public void Read(Stream stream)
		{
			BinaryReader reader = new BinaryReader(stream);
			Key = ReadUInt16From(reader);
			Flags = reader.ReadUInt16();
			ItemCount = reader.ReadUInt16();
			// A count of zero gives an empty array, and the loop reads nothing more.
			Items = new ResourceItem[(int)ItemCount];
			for (int index = 0; index < ItemCount; index++)
			{
				Items[index] = new ResourceItem(stream);
			}
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public void Write3(Stream stream)
		{
			BinaryWriter writer = new BinaryWriter(stream);
			WriteUInt16To(writer, Key);
			writer.Write(Flags);
			WriteUInt16To(writer, ItemCount);
			for (int index = 0; index < ItemCount; index++)
			{
				Items[index].Write(stream);
			}
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static ushort ReadUInt16From(object reader) => ((BinaryReader)reader).ReadUInt16();

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void WriteUInt16To(object writer, ushort value)
		{
			((BinaryWriter)writer).Write(value);
		}
	}
}
