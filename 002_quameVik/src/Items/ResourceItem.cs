/*
 * Holds one resource item: four bytes, two 16-bit dimensions, a 32-bit address and a 16-bit size.
 * It is read from a stream when constructed and can be converted to a ResourceRecord.
 */
using System.IO;
using Records2;

namespace Items
{
	[global::System.Runtime.InteropServices.StructLayout(global::System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 2), Metadata.Credit("Doe, Jordan")]
	partial struct ResourceItem
	{
		public byte Tag;

		public byte Channel;

		public byte Priority;

		public byte Layer;

		public ushort Width;

		public ushort Height;

		public uint Address;

		public ushort Size;

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public ResourceItem(Stream stream)
		{
			this = default(ResourceItem);
			Read(stream);
		}

		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		public ResourceRecord ToRecord()
		{
			// Because the record starts from default, Size is not carried over and the record's
			// Length stays 0. The seven shared fields are copied one to one.
			ResourceRecord record = default(ResourceRecord);
			record.Priority = Priority;
			record.Channel = Channel;
			record.Layer = Layer;
			record.Tag = Tag;
			record.Address = Address;
			record.Height = Height;
			record.Width = Width;
			return record;
		}

		/// <summary>
		/// The casts throw InvalidCastException if the arguments are not a Stream and a byte array.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void WriteBytes(object stream, object buffer, int offset, int count)
		{
			((Stream)stream).Write((byte[])buffer, offset, count);
		}
	}
}
