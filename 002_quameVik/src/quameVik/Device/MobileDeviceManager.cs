using System;
using System.Collections.Generic;
using DeviceInterop;
using Interop.RecordCallbacks;
using quameVik.CoreFoundation;

namespace quameVik.Device
{
    /// <summary>What a device notification reports.</summary>
    public enum ConnectNotificationMessage : uint
    {
        Connected = 1,
        Disconnected = 2,
        Unsubscribed = 3
    }

    public enum DeviceAction
    {
        kConnected,
        kDisConnected
    }

    public class ConnectionChangedEventArgs : EventArgs
    {
        public DeviceAction Action;
        public iPhoneDevice Device;

        public ConnectionChangedEventArgs(DeviceAction action, iPhoneDevice device)
        {
            Action = action;
            Device = device;
        }
    }

    /// <summary>
    /// Listens for iPhones and iPads coming and going, and reports each as an iPhoneDevice.
    /// ConnectionChanged is raised on the device library's thread.
    /// </summary>
    public class MobileDeviceManager
    {
        private static readonly MobileDeviceManager instance = new MobileDeviceManager();
        private readonly Dictionary<IntPtr, iPhoneDevice> devices = new Dictionary<IntPtr, iPhoneDevice>();
        private RecordCallback notificationCallback;
        private IntPtr notification = IntPtr.Zero;

        public event EventHandler<ConnectionChangedEventArgs> ConnectionChanged;

        public static MobileDeviceManager Instance()
        {
            return instance;
        }

        /// <summary>Starts listening; later calls do nothing.</summary>
        public void StartListen()
        {
            lock (devices)
            {
                if (notificationCallback != null)
                {
                    return;
                }
                notificationCallback = new RecordCallback(OnNotification);
                try
                {
                    MobileDeviceNative.AMDeviceNotificationSubscribe(notificationCallback, 0, 0, 0, ref notification);
                }
                catch (Exception ex)
                {
                    // Without the device library no device can connect.
                    Common.LogException(ex.ToString(), "StartListen");
                }
            }
        }

        private void OnNotification(ref global::Device.Interop.ConnectNotificationPacket record)
        {
            try
            {
                iPhoneDevice device = null;
                DeviceAction action = DeviceAction.kConnected;
                lock (devices)
                {
                    if (record.Message == ConnectNotificationMessage.Connected && !devices.ContainsKey(record.Handle))
                    {
                        device = new iPhoneDevice(record.Handle);
                        if (!device.IsConnected)
                        {
                            return;
                        }
                        devices.Add(record.Handle, device);
                    }
                    else if (record.Message == ConnectNotificationMessage.Disconnected && devices.TryGetValue(record.Handle, out device))
                    {
                        devices.Remove(record.Handle);
                        device.Disconnect();
                        action = DeviceAction.kDisConnected;
                    }
                }
                if (device != null && ConnectionChanged != null)
                {
                    ConnectionChanged(this, new ConnectionChangedEventArgs(action, device));
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "OnNotification");
            }
        }
    }
}
