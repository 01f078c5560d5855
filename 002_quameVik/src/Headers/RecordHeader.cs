/*
 * Holds three 16-bit fields packed on 2-byte boundaries. They are set from explicit values, from
 * Initial as 0, 1 and 0, or from a stream through Read. The static helpers cast their object
 * arguments to a stream and a byte array and forward to Stream.Read and Stream.Write.
 */
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Headers
{
	[StructLayout(LayoutKind.Sequential, Pack = 2), Metadata.Credit("Doe, Jordan")]
	partial struct RecordHeader
	{
		public ushort Major;

		public ushort Minor;

		public ushort Revision;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public RecordHeader(ushort major, ushort minor, ushort revision)
		{
			Major = major;
			Minor = minor;
			Revision = revision;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public RecordHeader(Stream stream)
		{
			// Zeroing first lets Read be called before every field has been assigned.
			this = default(RecordHeader);
			Read(stream);
		}

		[MethodImpl(MethodImplOptions.NoInlining), SpecialName]
		public static RecordHeader Initial() => new RecordHeader((ushort)0, (ushort)1, 0);

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int ReadBytes(object stream, object buffer, int offset, int count) => ((Stream)stream).Read((byte[])buffer, offset, count);

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteBytes(object stream, object buffer, int offset, int count)
		{
			((Stream)stream).Write((byte[])buffer, offset, count);
		}
	}
}
