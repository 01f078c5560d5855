/*
 * Cdecl callback that native code calls with a single handle pointer.
 */
using System;
using System.Runtime.InteropServices;

namespace Interop.HandleCallbacks
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void HandleCallback(IntPtr handle);
}
