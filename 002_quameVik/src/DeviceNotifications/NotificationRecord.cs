/*
 * Byte-packed native record holding a data pointer, a connect notification message and a size.
 */
using System;
using System.Runtime.InteropServices;

namespace DeviceNotifications
{
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	internal struct NotificationRecord
	{
		internal IntPtr DataPointer;

		public quameVik.Device.ConnectNotificationMessage Message;

		public uint Size;
	}
}
