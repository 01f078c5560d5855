using System;

namespace App.Native
{
	/// <summary>
	/// Default sequential layout: the uint comes before the pointer, and reordering changes the
	/// native layout.
	/// </summary>
	internal struct NativePair
	{
		private uint value;

		private IntPtr pointer;
	}
}
