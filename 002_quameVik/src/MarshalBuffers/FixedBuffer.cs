/*
 * Marshals to native code as an inline, unpadded block of 128 bytes.
 */
using System.Runtime.InteropServices;

namespace MarshalBuffers
{
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	internal struct FixedBuffer
	{
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
		public byte[] Bytes;
	}
}
