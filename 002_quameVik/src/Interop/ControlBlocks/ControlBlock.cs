/*
 * Byte-packed block: uints at offsets 0, 4 and 8, the callback as a function pointer at 12, then
 * value4.
 */
using System.Runtime.InteropServices;
using Interop.RecordCallbacks;

namespace Interop.ControlBlocks
{
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	internal struct ControlBlock
	{
		private uint value1;

		private uint value2;

		private uint value3;

		private RecordCallback callback;

		private uint value4;
	}
}
