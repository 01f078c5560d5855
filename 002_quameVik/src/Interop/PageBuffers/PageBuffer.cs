/*
 * A byte-packed buffer that marshals as 128 bytes inline rather than as a pointer.
 */
using System.Runtime.InteropServices;

namespace Interop.PageBuffers
{
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	internal struct PageBuffer
	{
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
		public byte[] Bytes;
	}
}
