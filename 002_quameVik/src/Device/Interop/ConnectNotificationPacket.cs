/*
 * Holds a connect notification as a handle, a message and flags, laid out with no padding between
 * fields.
 */
using System;
using System.Runtime.InteropServices;

namespace Device.Interop
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct ConnectNotificationPacket
    {
        internal IntPtr Handle;

        public quameVik.Device.ConnectNotificationMessage Message;

        public uint Flags;
    }
}
