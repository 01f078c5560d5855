/*
 * Holds one resource record that matches ResourceItem field for field, except that it ends in a
 * 32-bit Length instead of a 16-bit Size. It is read from a stream when constructed. ToItem turns
 * it back into an item and is the counterpart of ResourceItem.ToRecord.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using Items;

namespace Records2
{
	[global::System.Runtime.InteropServices.StructLayout(global::System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 2), Metadata.Credit("Doe, Jordan")]
	partial struct ResourceRecord
	{
		public byte Tag;

		public byte Channel;

		public byte Priority;

		public byte Layer;

		public ushort Width;

		public ushort Height;

		public uint Address;

		public uint Length;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public ResourceRecord(Stream stream)
		{
			this = default(ResourceRecord);
			Read(stream);
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public ResourceItem ToItem()
		{
			// Length is dropped and the item's Size stays 0, so a round trip from record to item
			// to record ends with Length 0.
			ResourceItem item = default(ResourceItem);
			item.Priority = Priority;
			item.Channel = Channel;
			item.Layer = Layer;
			item.Tag = Tag;
			item.Address = Address;
			item.Height = Height;
			item.Width = Width;
			return item;
		}

		/// <summary>
		/// Unlike the sibling helpers, this one expects a BinaryReader rather than a raw Stream.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static int ReadBytes(object reader, object buffer, int offset, int count) => ((BinaryReader)reader).Read((byte[])buffer, offset, count);

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void CopyFromUnmanaged(IntPtr source, object buffer, int offset, int count)
		{
			Marshal.Copy(source, (byte[])buffer, offset, count);
		}
	}
}
