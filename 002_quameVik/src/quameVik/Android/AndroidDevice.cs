using System.Collections.Generic;
using System.IO;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// One Android phone that adb lists, addressed by its serial number.
    /// </summary>
    public class AndroidDevice
    {
        private readonly Dictionary<string, string> properties = new Dictionary<string, string>();

        internal AndroidDevice(string serialNumber)
        {
            SerialNumber = serialNumber;
        }

        public string SerialNumber { get; private set; }

        /// <summary>Set by <see cref="AndroidDeviceMonitor"/> while adb lists the phone.</summary>
        public bool IsConnected { get; internal set; }

        public string DeviceName
        {
            get { return GetProperty("ro.product.model"); }
        }

        public string ProductType
        {
            get { return GetProperty("ro.product.device"); }
        }

        /// <summary>The Android version, e.g. "4.4.2".</summary>
        public string ProductVersion
        {
            get { return GetProperty("ro.build.version.release"); }
        }

        /// <summary>The phone's SD card (shared storage), which every Android phone links at /sdcard.</summary>
        public string SDPath
        {
            get { return "/sdcard/"; }
        }

        public bool CopyToPhone(string fileOnPC, string fileOnPhone, DataTransferEventHandler handler)
        {
            DataTransferEventArgs e = new DataTransferEventArgs(fileOnPhone, fileOnPC);
            e.FileSize = File.Exists(fileOnPC) ? new FileInfo(fileOnPC).Length : 0;
            if (handler != null)
            {
                handler(e);
            }
            e.Success = Adb.Run("-s", SerialNumber, "push", fileOnPC, fileOnPhone) != null;
            if (e.Success)
            {
                e.TransSize = e.FileSize;
            }
            if (handler != null)
            {
                handler(e);
            }
            return e.Success;
        }

        /// <summary>
        /// Installs (or replaces) the package on the phone, on its SD card or in its own memory.
        /// </summary>
        public bool InstallApplication(string apkPath, bool onSDCard)
        {
            string output = Adb.Run("-s", SerialNumber, "install", "-r", onSDCard ? "-s" : "-f", apkPath);
            return output != null && output.Contains("Success");
        }

        /// <summary>Runs a command in the phone's shell; null when it failed.</summary>
        internal string Shell(string command)
        {
            return Adb.Run("-s", SerialNumber, "shell", command);
        }

        private string GetProperty(string name)
        {
            lock (properties)
            {
                string value;
                if (!properties.TryGetValue(name, out value))
                {
                    string output = Shell("getprop " + name);
                    if (output == null)
                    {
                        return string.Empty;
                    }
                    value = output.Trim();
                    properties[name] = value;
                }
                return value;
            }
        }
    }
}
