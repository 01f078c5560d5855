using System.Runtime.InteropServices;

namespace App.Interop
{
	/// <summary>
	/// Marshals as 128 inline bytes with no padding, so Data must hold exactly 128 bytes.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	internal struct FixedBuffer128
	{
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
		public byte[] Data;
	}
}
