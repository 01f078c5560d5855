/*
 * Delegate type for native cdecl callbacks taking two raw pointer arguments.
 */
using System;
using System.Runtime.InteropServices;

namespace NativeInterop
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void NativeCallback(IntPtr p0, IntPtr p1);
}
