using System;
using System.Runtime.InteropServices;

namespace EjNGuE5pDPX6yk1rkDW
{
    /// <summary>Called by the device library when a device in recovery mode comes or goes.</summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
    internal delegate void RestoreCallbackContext(IntPtr device);
}
