using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using DeviceInterop;

namespace quameVik.Device
{
    /// <summary>A file open on a device over AFC.</summary>
    public class iPhoneFile
    {
        private readonly IntPtr afcHandle;
        private long fileRef;

        private iPhoneFile(IntPtr afcHandle, long fileRef)
        {
            this.afcHandle = afcHandle;
            this.fileRef = fileRef;
        }

        /// <summary>Opens a device file in an AFC mode (1 read, 3 write); null when that fails.</summary>
        internal static iPhoneFile Open(iPhoneDevice device, IntPtr afcHandle, string path, int mode)
        {
            long fileRef = 0L;
            IntPtr name = CoreFoundation.StringToHeap(path, Encoding.UTF8);
            int result = MobileDeviceNative.AFCFileRefOpen(afcHandle, name, mode, 0, ref fileRef);
            Marshal.FreeHGlobal(name);
            return result == 0 ? new iPhoneFile(afcHandle, fileRef) : null;
        }

        /// <summary>Creates or truncates a device file for writing.</summary>
        public static iPhoneFile OpenWrite(iPhoneDevice device, IntPtr afcHandle, string path)
        {
            iPhoneFile file = Open(device, afcHandle, path, 3);
            if (file == null)
            {
                throw new IOException("Cannot write " + path + " on the device.");
            }
            return file;
        }

        public long Position
        {
            get
            {
                long offset = 0L;
                MobileDeviceNative.AFCFileRefTell(afcHandle, fileRef, ref offset);
                return offset;
            }
        }

        public int Read(byte[] buffer, int offset, int count)
        {
            byte[] chunk = offset == 0 ? buffer : new byte[count];
            uint length = (uint)count;
            if (MobileDeviceNative.AFCFileRefRead(afcHandle, fileRef, chunk, ref length) != 0)
            {
                return 0;
            }
            if (chunk != buffer)
            {
                Array.Copy(chunk, 0, buffer, offset, (int)length);
            }
            return (int)length;
        }

        public void Write(byte[] buffer, int offset, int count)
        {
            byte[] chunk = buffer;
            if (offset != 0)
            {
                chunk = new byte[count];
                Array.Copy(buffer, offset, chunk, 0, count);
            }
            if (MobileDeviceNative.AFCFileRefWrite(afcHandle, fileRef, chunk, (uint)count) != 0)
            {
                throw new IOException("Write to the device failed.");
            }
        }

        public void Close()
        {
            if (fileRef != 0L)
            {
                MobileDeviceNative.AFCFileRefClose(afcHandle, fileRef);
                fileRef = 0L;
            }
        }
    }

    /// <summary>Folders of the media library on a device.</summary>
    public class iPhonePath
    {
        public string iTunesControlFolder = "/iTunes_Control/";
        public string iTunesSDFolder = "/iTunes_Control/iTunes/";
        public string iTunesPlayCountsPlist = "/iTunes_Control/iTunes/PlayCounts.plist";
    }
}
