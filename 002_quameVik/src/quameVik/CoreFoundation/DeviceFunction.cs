using System;
using DeviceInterop;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// A connected device, whatever its kind.
    /// </summary>
    public interface IDevice
    {
    }

    /// <summary>
    /// Work shared by the device classes: the sync connection through which assets (apps) are
    /// handed to the device.
    /// </summary>
    public abstract class DeviceFunction
    {
        /// <summary>The open sync connection, or IntPtr.Zero.</summary>
        protected IntPtr HostConnection = IntPtr.Zero;

        protected void ATHostConnectionSendFileProgress(string assetId, AssetType assetType, double progress, double total)
        {
            if (HostConnection != IntPtr.Zero)
            {
                MobileDeviceNative.SendFileProgress(HostConnection, assetId, assetType.ToString(), progress, total);
            }
        }

        /// <summary>
        /// Tells the device that an asset has been transferred, so that it takes it in. True when
        /// the device accepted it.
        /// </summary>
        protected bool ATHostSendAssetCompleted(string assetId, AssetType assetType, string path)
        {
            return HostConnection != IntPtr.Zero && MobileDeviceNative.SendAssetCompleted(HostConnection, assetId, assetType.ToString(), path) == 0;
        }
    }
}
