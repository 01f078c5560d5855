/*
 * Marshals as exactly 128 bytes laid inline, not as a pointer to an array.
 */
using System.Runtime.InteropServices;

namespace Interop.FixedBuffers
{
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	internal struct FixedByteBlock
	{
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
		public byte[] Bytes;
	}
}
