/*
 * Three ushorts fill bytes 0 to 5, so with 2-byte packing Info starts at offset 6.
 */
using System.Runtime.InteropServices;

namespace Interop.Packets
{
	[Metadata.CreditAttribute("Doe, Jane")]
	[StructLayout(LayoutKind.Sequential, Pack = 2)]
	internal struct PacketHeader
	{
		public ushort Kind;

		public ushort Length;

		public ushort Reserved;

		public Interop.Headers.HeaderInfo Info;
	}
}
