using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

namespace quameVik.Android
{
    /// <summary>
    /// Watches which Android phones adb lists: once listening, it asks adb every two seconds and
    /// raises DeviceConnected for each phone that came (IsConnected true) or went (IsConnected false).
    /// </summary>
    public class AndroidDeviceMonitor
    {
        private static readonly AndroidDeviceMonitor instance = new AndroidDeviceMonitor();
        private readonly Dictionary<string, AndroidDevice> devices = new Dictionary<string, AndroidDevice>();
        private Thread listenThread;

        public event EventHandler<AndroidDeviceEventArgs> DeviceConnected;

        /// <summary>Raised after the first listing and after each listing that changed.</summary>
        public event EventHandler<AndroidUsbEventArgs> DeviceListed;

        public static AndroidDeviceMonitor Instance()
        {
            return instance;
        }

        public bool HasNoConnectedDevices
        {
            get
            {
                lock (devices)
                {
                    return devices.Count == 0;
                }
            }
        }

        public void StartListen()
        {
            lock (devices)
            {
                if (listenThread != null)
                {
                    return;
                }
                listenThread = new Thread(Listen) { IsBackground = true };
            }
            listenThread.Start();
        }

        private void Listen()
        {
            // The first listing too comes after a pause, so that a window which subscribes right after
            // starting the monitor hears of the phones that are already connected.
            bool first = true;
            while (true)
            {
                Thread.Sleep(2000);
                if (Refresh() || first)
                {
                    DeviceListed?.Invoke(this, new AndroidUsbEventArgs());
                }
                first = false;
            }
        }

        /// <summary>Lists the phones once and raises DeviceConnected for each change; true when there was one.</summary>
        private bool Refresh()
        {
            List<string> serials = ParseDeviceList(Adb.Run("devices"));
            List<AndroidDevice> changed = new List<AndroidDevice>();
            lock (devices)
            {
                foreach (string serial in serials.Where(s => !devices.ContainsKey(s)))
                {
                    AndroidDevice device = new AndroidDevice(serial) { IsConnected = true };
                    devices.Add(serial, device);
                    changed.Add(device);
                }
                foreach (AndroidDevice device in devices.Values.Where(d => !serials.Contains(d.SerialNumber)).ToList())
                {
                    device.IsConnected = false;
                    devices.Remove(device.SerialNumber);
                    changed.Add(device);
                }
            }
            foreach (AndroidDevice device in changed)
            {
                DeviceConnected?.Invoke(this, new AndroidDeviceEventArgs(device));
            }
            return changed.Count > 0;
        }

        /// <summary>
        /// The serial numbers in what "adb devices" printed, of the phones that are ready ("device");
        /// offline or unauthorized phones and adb's own messages are left out.
        /// </summary>
        internal static List<string> ParseDeviceList(string output)
        {
            List<string> serials = new List<string>();
            foreach (string line in (output ?? string.Empty).Split('\n'))
            {
                string[] words = line.Split(new[] { '\t', ' ', '\r' }, StringSplitOptions.RemoveEmptyEntries);
                if (words.Length >= 2 && words[1] == "device")
                {
                    serials.Add(words[0]);
                }
            }
            return serials;
        }
    }

    public class AndroidDeviceEventArgs : EventArgs
    {
        public AndroidDeviceEventArgs(AndroidDevice device)
        {
            Device = device;
        }

        public AndroidDevice Device { get; private set; }
    }

    /// <summary>Tells that adb has listed the phones; the monitor then knows whether any is connected.</summary>
    public class AndroidUsbEventArgs : EventArgs
    {
    }
}
