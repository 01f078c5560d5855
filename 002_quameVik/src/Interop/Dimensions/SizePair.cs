/*
 * Two uints with 2-byte packing make 8 bytes, with Low at offset 0 and High at 4.
 */
using System.Runtime.InteropServices;

namespace Interop.Dimensions
{
	[Metadata.CreditAttribute("Doe, Jane")]
	[StructLayout(LayoutKind.Sequential, Pack = 2)]
	internal struct SizePair
	{
		public uint Low;

		public uint High;
	}
}
