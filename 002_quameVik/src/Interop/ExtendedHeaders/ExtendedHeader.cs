/*
 * A 20-byte native header under 2-byte packing: two ushorts, three uints and two ushorts, with no
 * padding between them.
 */
using System.Runtime.InteropServices;

namespace Interop.ExtendedHeaders
{
	[Metadata.CreditAttribute("Doe, Jane")]
	[StructLayout(LayoutKind.Sequential, Pack = 2)]
	internal struct ExtendedHeader
	{
		public ushort Major;

		public ushort Minor;

		public uint Build;

		public uint Revision;

		public uint Timestamp;

		public ushort Reserved;

		public ushort Flag;
	}
}
