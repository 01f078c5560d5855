/*
 * Cdecl callback that receives two native pointers, a handle and data.
 */
using System;
using System.Runtime.InteropServices;

namespace Interop.Callbacks
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void TransferCallback(IntPtr handle, IntPtr data);
}
