using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using DeviceInterop;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Device
{
    /// <summary>
    /// A connected iPhone or iPad: its values, its file system over AFC, and app installs.
    /// </summary>
    public partial class iPhoneDevice : DeviceFunction, IDevice
    {
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        private delegate void NativeCallbackHandler(IntPtr args, IntPtr context);

        private const int ReadBufferLimit = 65535;
        private const int AfcModeRead = 1;
        private const int AfcModeWrite = 3;

        /// <summary>The device itself, as the device library knows it.</summary>
        internal IntPtr ConnectionHandle;
        /// <summary>The AFC connection to the device's media folder.</summary>
        internal IntPtr DeviceHandle = IntPtr.Zero;
        /// <summary>The AFC connection to the whole file system (jailbroken devices), else DeviceHandle.</summary>
        private IntPtr rootAfcHandle = IntPtr.Zero;
        private readonly Dictionary<string, IntPtr> fileSharingHandles = new Dictionary<string, IntPtr>();
        private DateTime LastProgressTime = DateTime.MinValue;
        private readonly Dictionary<string, Dictionary<string, object>> TransferInfoByPath = new Dictionary<string, Dictionary<string, object>>();
        private BackupRestoreEventArgs progressArgs = new BackupRestoreEventArgs();
        private Dictionary<object, object> deviceValues = new Dictionary<object, object>();

        public string DeviceName = string.Empty;
        public string Identifier = string.Empty;
        public string SerialNumber = string.Empty;
        public string ProductType = string.Empty;
        private string ProductName = string.Empty;
        /// <summary>The system version, e.g. "12.4.1".</summary>
        public string ProductVersion = string.Empty;
        private string ICCID = string.Empty;
        private string BackupPassword = string.Empty;
        private string EncryptionSalt = string.Empty;
        public bool IsUSBMode;
        public bool Jailbreaked;
        public readonly iPhonePath iPath = new iPhonePath();

        public bool IsConnected { get; private set; }

        private string SystemVersion
        {
            get { return ProductVersion; }
        }

        /// <summary>The system version as a number: "5.0.1" gives 501, "12.4" gives 1240.</summary>
        public int VersionNumber
        {
            get
            {
                string[] parts = (ProductVersion + ".0.0").Split('.');
                int major, minor, build;
                int.TryParse(parts[0], out major);
                int.TryParse(parts[1], out minor);
                int.TryParse(parts[2], out build);
                return major * 100 + minor * 10 + build;
            }
        }

        /// <summary>
        /// Connects to the device, reads its values and opens its file system. IsConnected tells
        /// whether that worked.
        /// </summary>
        internal iPhoneDevice(IntPtr device)
        {
            ConnectionHandle = device;
            try
            {
                if (MobileDeviceNative.AMDeviceConnect(device) != 0)
                {
                    return;
                }
                if (MobileDeviceNative.AMDeviceIsPaired(device) == 0 && MobileDeviceNative.AMDevicePair(device) != 0)
                {
                    return;
                }
                if (MobileDeviceNative.AMDeviceValidatePairing(device) != 0 || MobileDeviceNative.AMDeviceStartSession(device) != 0)
                {
                    return;
                }
                deviceValues = MobileDeviceNative.CopyDeviceValue(device, null, null) as Dictionary<object, object> ?? deviceValues;
                DeviceName = Conversions.ToString(GetDeviceValue(DeviceInfoKey.DeviceName));
                Identifier = Conversions.ToString(GetDeviceValue(DeviceInfoKey.UniqueDeviceID));
                SerialNumber = Conversions.ToString(GetDeviceValue(DeviceInfoKey.SerialNumber));
                ProductType = Conversions.ToString(GetDeviceValue(DeviceInfoKey.ProductType));
                ProductName = Conversions.ToString(GetDeviceValue(DeviceInfoKey.ProductName));
                ProductVersion = Conversions.ToString(GetDeviceValue(DeviceInfoKey.ProductVersion));
                ICCID = Conversions.ToString(GetDeviceValue(DeviceInfoKey.IntegratedCircuitCardIdentity));
                IsUSBMode = MobileDeviceNative.AMDeviceGetInterfaceType(device) == 1;
                DeviceHandle = OpenAfc("com.apple.afc");
                rootAfcHandle = OpenAfc("com.apple.afc2");
                Jailbreaked = rootAfcHandle != IntPtr.Zero;
                if (!Jailbreaked)
                {
                    rootAfcHandle = DeviceHandle;
                }
                MobileDeviceNative.AMDeviceStopSession(device);
                IsConnected = DeviceHandle != IntPtr.Zero;
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), "iPhoneDevice");
            }
        }

        /// <summary>The device is gone: its connections are closed.</summary>
        internal void Disconnect()
        {
            IsConnected = false;
            if (rootAfcHandle != DeviceHandle)
            {
                MobileDeviceNative.AFCConnectionClose(rootAfcHandle);
            }
            MobileDeviceNative.AFCConnectionClose(DeviceHandle);
            DeviceHandle = rootAfcHandle = IntPtr.Zero;
            foreach (IntPtr afc in fileSharingHandles.Values)
            {
                MobileDeviceNative.AFCConnectionClose(afc);
            }
            fileSharingHandles.Clear();
            MobileDeviceNative.AMDeviceDisconnect(ConnectionHandle);
        }

        private IntPtr OpenAfc(string service)
        {
            int socket = 0;
            IntPtr afc = IntPtr.Zero;
            return StartService(service, ref socket) && MobileDeviceNative.AFCConnectionOpen(socket, 0, ref afc) == 0 ? afc : IntPtr.Zero;
        }

        private bool StartService(string service, ref int socket)
        {
            IntPtr name = CoreFoundation.StringToCFString(service);
            int result = MobileDeviceNative.AMDeviceStartService(ConnectionHandle, name, ref socket, IntPtr.Zero);
            CoreFoundation.CFRelease(name);
            return result == 0;
        }

        /// <summary>Starts a device service in a session. It keeps the session open when asked to.</summary>
        private bool StartSessionService(string service, ref int socket, bool keepSession)
        {
            if (MobileDeviceNative.AMDeviceConnect(ConnectionHandle) != 0 || MobileDeviceNative.AMDeviceStartSession(ConnectionHandle) != 0)
            {
                return false;
            }
            bool started = StartService(service, ref socket);
            if (!keepSession)
            {
                MobileDeviceNative.AMDeviceStopSession(ConnectionHandle);
            }
            return started;
        }

        private object GetDeviceValue(DeviceInfoKey key)
        {
            return GetDeviceValue(key.ToString(), null);
        }

        /// <summary>A value of the device; the values of the default domain were read at connect.</summary>
        private object GetDeviceValue(string key, string domain)
        {
            if (domain == null && deviceValues.ContainsKey(key))
            {
                return deviceValues[key];
            }
            return MobileDeviceNative.CopyDeviceValue(ConnectionHandle, domain, key);
        }

        #region Files

        public bool Exists(string path)
        {
            return Exists(rootAfcHandle, path);
        }

        public bool Exists(IntPtr afcHandle, string path)
        {
            return ReadFileInfo(afcHandle, path) != null;
        }

        private bool ExistsByAFC(string path)
        {
            return Exists(DeviceHandle, path);
        }

        /// <summary>Size of a file on the device, -1 when it is missing.</summary>
        public long FileSize(string path)
        {
            Dictionary<string, string> info = ReadFileInfo(rootAfcHandle, path);
            return info != null && info.ContainsKey("st_size") ? long.Parse(info["st_size"]) : -1L;
        }

        private bool IsDirectory(IntPtr afcHandle, string path)
        {
            Dictionary<string, string> info = ReadFileInfo(afcHandle, path);
            return info != null && info.ContainsKey("st_ifmt") && info["st_ifmt"] == "S_IFDIR";
        }

        private Dictionary<string, string> ReadFileInfo(IntPtr afcHandle, string path)
        {
            IntPtr info = IntPtr.Zero;
            IntPtr name = CoreFoundation.StringToHeap(path, Encoding.UTF8);
            int result = MobileDeviceNative.AFCFileInfoOpen(afcHandle, name, ref info);
            Marshal.FreeHGlobal(name);
            if (result != 0 || info == IntPtr.Zero)
            {
                return null;
            }
            Dictionary<string, string> values = new Dictionary<string, string>();
            IntPtr key = IntPtr.Zero;
            IntPtr value = IntPtr.Zero;
            while (MobileDeviceNative.AFCKeyValueRead(info, ref key, ref value) == 0 && key != IntPtr.Zero)
            {
                values[PtrToUtf8(key)] = PtrToUtf8(value);
            }
            MobileDeviceNative.AFCKeyValueClose(info);
            return values;
        }

        private static string PtrToUtf8(IntPtr text)
        {
            int length = 0;
            while (Marshal.ReadByte(text, length) != 0)
            {
                length++;
            }
            byte[] bytes = new byte[length];
            Marshal.Copy(text, bytes, 0, length);
            return Encoding.UTF8.GetString(bytes);
        }

        /// <summary>Creates the folder (and its parents) in the media folder when it is missing.</summary>
        public void CheckFolderByAFC(string path)
        {
            if (!ExistsByAFC(path))
            {
                MakeDirectory(DeviceHandle, path);
            }
        }

        private static bool MakeDirectory(IntPtr afcHandle, string path)
        {
            IntPtr name = CoreFoundation.StringToHeap(path, Encoding.UTF8);
            int result = MobileDeviceNative.AFCDirectoryCreate(afcHandle, name);
            Marshal.FreeHGlobal(name);
            return result == 0;
        }

        /// <summary>Creates a device folder once per copy; created keeps the folders made so far.</summary>
        private void CreateDir(string path, IntPtr afcHandle, ref List<string> created)
        {
            if (!created.Contains(path) && (Exists(afcHandle, path) || MakeDirectory(afcHandle, path)))
            {
                created.Add(path);
            }
        }

        /// <summary>Deletes a file or a whole folder on the device.</summary>
        public void DeleteFile(IntPtr afcHandle, string path)
        {
            if (IsDirectory(afcHandle, path))
            {
                IntPtr directory = IntPtr.Zero;
                IntPtr name = CoreFoundation.StringToHeap(path, Encoding.UTF8);
                List<string> entries = new List<string>();
                if (MobileDeviceNative.AFCDirectoryOpen(afcHandle, name, ref directory) == 0)
                {
                    string entry = null;
                    while (MobileDeviceNative.ReadDirectoryEntry(afcHandle, directory, ref entry) == 0 && entry != null)
                    {
                        if (entry != "." && entry != "..")
                        {
                            entries.Add(path.TrimEnd('/') + "/" + entry);
                        }
                    }
                    MobileDeviceNative.AFCDirectoryClose(afcHandle, directory);
                }
                Marshal.FreeHGlobal(name);
                foreach (string child in entries)
                {
                    DeleteFile(afcHandle, child);
                }
            }
            IntPtr target = CoreFoundation.StringToHeap(path, Encoding.UTF8);
            MobileDeviceNative.AFCRemovePath(afcHandle, target);
            Marshal.FreeHGlobal(target);
        }

        /// <summary>Copies a file of the device (whole file system on a jailbroken one) to this computer.</summary>
        public bool DownFromPhone(string devicePath, string localPath)
        {
            MemoryStream stream = ReadFileFromPhone(rootAfcHandle, devicePath, null);
            if (stream == null)
            {
                return false;
            }
            File.WriteAllBytes(localPath, stream.ToArray());
            return true;
        }

        /// <summary>Reads a device file; null when it cannot be opened.</summary>
        private MemoryStream ReadFileFromPhone(IntPtr afcHandle, string devicePath, DataTransferEventHandler progressHandler)
        {
            iPhoneFile file = iPhoneFile.Open(this, afcHandle, devicePath, AfcModeRead);
            if (file == null)
            {
                return null;
            }
            MemoryStream stream = new MemoryStream();
            DataTransferEventArgs args = new DataTransferEventArgs(devicePath, string.Empty);
            byte[] buffer = new byte[ReadBufferLimit + 1];
            int read;
            while ((read = file.Read(buffer, 0, buffer.Length)) > 0)
            {
                stream.Write(buffer, 0, read);
                args.TransSize = stream.Length;
                args.LastTransSize = read;
                if (progressHandler != null)
                {
                    progressHandler(args);
                }
            }
            file.Close();
            stream.Position = 0;
            return stream;
        }

        /// <summary>Copies a local file to the media folder of the device.</summary>
        internal bool CopyToPhoneByAFC(string localPath, string devicePath, DataTransferEventHandler progressHandler)
        {
            iPhoneFile file = null;
            DataTransferEventArgs args = new DataTransferEventArgs(devicePath, localPath);
            try
            {
                using (FileStream input = File.OpenRead(localPath))
                {
                    file = iPhoneFile.OpenWrite(this, DeviceHandle, devicePath);
                    args.FileSize = input.Length;
                    byte[] buffer = new byte[ReadBufferLimit + 1];
                    int read;
                    while ((read = input.Read(buffer, 0, buffer.Length)) > 0 && !args.Cancel)
                    {
                        file.Write(buffer, 0, read);
                        args.TransSize += read;
                        args.LastTransSize = read;
                        if (progressHandler != null)
                        {
                            progressHandler(args);
                        }
                    }
                    args.Success = !args.Cancel && file.Position == input.Length;
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), devicePath);
            }
            if (file != null)
            {
                file.Close();
            }
            return args.Success;
        }

        #endregion

        #region Install

        /// <summary>
        /// Installs an app package (.ipa) on the device through the sync connection, reporting the
        /// stages to installHandler and the transfer to transferHandler. packageInfo may be null,
        /// then the package is read here. With extractFolder, the package's app data is afterwards
        /// copied into the app's sandbox (unpacked in that local folder). withMetadata is true for
        /// an original package: its artwork, metadata and icons are staged on the device first.
        /// </summary>
        public bool InstallApplication(string packagePath, InstallApplicationEventHandler installHandler, DataTransferEventHandler transferHandler, PackageInfo packageInfo, string extractFolder, bool withMetadata)
        {
            if (packageInfo == null)
            {
                packageInfo = PackageInfoReader.GetPackageInfo(packagePath, false);
            }
            packageInfo.PackagePath = packagePath;
            Dictionary<string, object> transferInfo = new Dictionary<string, object>();
            transferInfo["TRANSFER_HANDLER_KEY"] = transferHandler;
            transferInfo["LAST_BYTES_KEY"] = 0L;
            TransferInfoByPath[packagePath.ToLower()] = transferInfo;
            HostConnection = MobileDeviceNative.CreateHostConnection(Environment.MachineName, Identifier);
            bool result = false;
            try
            {
                if (!withMetadata || TransferPackageContents(packageInfo, installHandler, transferHandler))
                {
                    result = (bool)InstallApplicationPackage(packageInfo, installHandler, transferHandler);
                }
            }
            finally
            {
                TransferInfoByPath.Remove(packagePath.ToLower());
                if (HostConnection != IntPtr.Zero)
                {
                    MobileDeviceNative.ATHostConnectionRelease(HostConnection);
                    HostConnection = IntPtr.Zero;
                }
            }
            if (result && !string.IsNullOrEmpty(extractFolder))
            {
                InstallApplicationPackage(packagePath, extractFolder, installHandler, transferHandler);
            }
            return result;
        }

        /// <summary>The local folder where packages are unpacked, ending with a separator.</summary>
        private static string GetPublicStagingFolder()
        {
            return Folder.PublicStaging;
        }

        /// <summary>The staging cache of a batch of packages in the given local folder.</summary>
        private string GetCacheInfoByName(List<PackageInfo> packages, string folder, bool create)
        {
            return Path.Combine(folder, "Staging.sqlite");
        }

        private static IntPtr GetPathPointer(string path)
        {
            return CoreFoundation.StringToCFString(path);
        }

        private static bool CallSendPowerAssertion(iPhoneDevice device, bool enable)
        {
            return device.HostConnection != IntPtr.Zero && MobileDeviceNative.ATHostConnectionSendPowerAssertion(device.HostConnection, CoreFoundation.CFTypeFromManagedType(enable)) == 0;
        }

        private static bool CallIsDirectoryPresent(iPhoneDevice device, string path)
        {
            return Directory.Exists(path);
        }

        /// <summary>
        /// Opens the AFC connection to an app's sandbox through the file-sharing service. With flag
        /// an open connection for the app is reused.
        /// </summary>
        private IntPtr GetAfcByFileSharing(string appIdentifier, HouseArrestType type, bool flag)
        {
            IntPtr afc = IntPtr.Zero;
            if (flag && fileSharingHandles.TryGetValue(appIdentifier, out afc))
            {
                return afc;
            }
            int socket = 0;
            if (!StartSessionService("com.apple.mobile.house_arrest", ref socket, false))
            {
                return IntPtr.Zero;
            }
            Dictionary<object, object> request = new Dictionary<object, object>();
            request.Add("Command", type == HouseArrestType.Internal ? "VendContainer" : "VendDocuments");
            request.Add("Identifier", appIdentifier);
            Dictionary<object, object> reply = send_message_managed(socket, request) ? receive_message(socket) as Dictionary<object, object> : null;
            if (reply == null || !reply.ContainsKey("Status") || MobileDeviceNative.AFCConnectionOpen(socket, 0, ref afc) != 0)
            {
                dim(ref socket);
                return IntPtr.Zero;
            }
            fileSharingHandles[appIdentifier] = afc;
            return afc;
        }

        #endregion

        #region Messages

        /// <summary>Sends a property list framed by its big-endian length.</summary>
        private bool send_message_managed(int socket, object message)
        {
            byte[] data = Encoding.UTF8.GetBytes(CoreFoundation.CreatePlistString(message));
            return SendUInt32(socket, data.Length) && SendBytes(socket, data, data.Length);
        }

        /// <summary>Receives one framed property list; null when nothing readable came.</summary>
        private object receive_message(int socket)
        {
            int length = ReceiveInt32(socket);
            byte[] data = length > 0 ? ReceiveBytes(socket, length) : null;
            return data == null ? null : CoreFoundation.ManagedPropertyListFromXMLData(data);
        }

        /// <summary>Answers the service's version exchange and returns its next message.</summary>
        private object ExchangeVersion(int socket, int version)
        {
            return send_message_managed(socket, new object[] { version }) ? receive_message(socket) : null;
        }

        private void dim(ref int socket)
        {
            MobileDeviceNative.closesocket(socket);
            socket = 0;
        }

        #endregion
    }
}
