/*
 * Pairs a raw pointer with an integer length, as public fields with no checks.
 */
using System;

namespace Buffers
{
	internal class BufferInfo
	{
		public IntPtr BufferPointer;

		public int BufferLength;
	}
}
