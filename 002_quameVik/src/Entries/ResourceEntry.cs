/*
 * Represents one resource entry as six 16-bit fields packed on 2-byte boundaries, filled by Read
 * when built from a stream. GetLength and GetEntryType derive values from Packed and Type. The
 * static helpers cast their object arguments and move byte ranges between streams, unmanaged
 * memory and byte arrays.
 */
using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Entries
{
	[StructLayout(LayoutKind.Sequential, Pack = 2), Metadata.Credit("Doe, Jordan")]
	partial struct ResourceEntry
	{
		public ushort Index;

		public ushort Size;

		public ushort Type;

		public ushort Packed;

		public ushort Offset;

		public ushort Extra;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public ResourceEntry(Stream stream)
		{
			// A struct constructor must assign every field before it calls an instance method, so
			// the struct is zeroed before Read runs.
			this = default(ResourceEntry);
			Read(stream);
		}

		[MethodImpl(MethodImplOptions.NoInlining), SpecialName]
		public ushort GetLength()
		{
			// Values above 32768 lose bit 15, so 0x8005 gives 5. 32768 itself is not above the
			// limit and is returned whole.
			if (Packed > 32768)
			{
				return (ushort)(this.Packed & 0xFFFF7FFF);
			}
			return this.Packed;
		}

		[MethodImpl(MethodImplOptions.NoInlining), SpecialName]
		public aj.EntryType GetEntryType() => (aj.EntryType)Type;

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int ReadBytes(object stream, object buffer, int offset, int count) => ((Stream)stream).Read((byte[])buffer, offset, count);

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void CopyFromUnmanaged(IntPtr source, object buffer, int offset, int count)
		{
			Marshal.Copy(source, (byte[])buffer, offset, count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteBytes(object stream, object buffer, int offset, int count)
		{
			((Stream)stream).Write((byte[])buffer, offset, count);
		}
	}
}
