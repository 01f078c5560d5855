/*
 * Cdecl callback given the record by reference, so native code passes a pointer to it.
 */
using System.Runtime.InteropServices;
using RecordData = Device.Interop.ConnectNotificationPacket;

namespace Interop.RecordCallbacks
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void RecordCallback(ref RecordData record);
}
