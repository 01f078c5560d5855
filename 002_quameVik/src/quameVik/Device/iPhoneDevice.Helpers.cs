using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using ICSharpCode.SharpZipLib.Zip;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;
using quameVik.CoreFoundation;

namespace quameVik.Device
{
    /// <summary>
    /// The one-line helpers that the install, copy and backup steps call.
    /// </summary>
    public partial class iPhoneDevice
    {
        // Backup steps, by the names the message loop calls them.
        private static bool BackupDeviceWithHandler(iPhoneDevice device, BackupType type, int socket, string path, Array args, BackupRestoreHandler handler) { return device.SendFiles(type, socket, path, args, handler); }
        private static bool BackupDevice(iPhoneDevice device, BackupType type, int socket, string path, Array args) { return device.ProcessBackupItem(type, socket, path, args); }
        private static bool SendDeviceCommand(iPhoneDevice device, int socket, string path, Array args) { return device.ReplaceBackupFiles(socket, path, args); }
        private static bool ReceiveDeviceCommand(iPhoneDevice device, int socket, string path, Array args) { return device.CopyBackupItem(socket, path, args); }
        private static bool CheckDeviceFlag(iPhoneDevice device, int socket) { return device.SendBackupRequest(socket); }
        private static bool CallSendMessageManaged(iPhoneDevice device, int socket, object message) { return device.send_message_managed(socket, message); }
        private static bool CallValidateDeviceRange(iPhoneDevice device, int socket, int value) { return device.SendUInt32(socket, value); }
        private static bool CallWriteDeviceBytes(iPhoneDevice device, int socket, byte[] bytes, int length) { return device.SendBytes(socket, bytes, length); }
        private static object CallReadAfcBytes(iPhoneDevice device, int socket, int length) { return device.ReceiveBytes(socket, length); }
        private static int GetDeviceValue2(iPhoneDevice device, int socket) { return device.ReceiveInt32(socket); }
        private static string GetIccidValue(iPhoneDevice device) { return device.ICCID; }

        // Backup progress.
        private static void CallRegisterBackupRestoreHandler(iPhoneDevice device, BackupRestoreHandler handler) { device.OnBackupRestoreProgress(handler); }
        private void InvokeBackupRestoreHandler(BackupRestoreHandler handler) { OnBackupRestoreProgress(handler); }
        private void ReportBackupRestoreProgress(BackupRestoreHandler handler) { OnBackupRestoreProgress(handler); }
        private void OnBackupRestoreProgress(BackupRestoreHandler handler) { if (handler != null) handler(this, progressArgs); }
        private static void SetBackupRestoreProgress(BackupRestoreEventArgs args, double progress) { args.Progress = progress; }
        private static void SetEventProgress(BackupRestoreEventArgs args, double progress) { args.DeviceProgress = progress; }
        private static void SetEventTotal(BackupRestoreEventArgs args, double progress) { args.EstimatedProgress = progress; }
        private static double GetEventProgress(BackupRestoreEventArgs args) { return args.DeviceProgress; }
        private static double GetEventEstimate(BackupRestoreEventArgs args) { return args.EstimatedProgress; }
        private static long GetEventSize(BackupRestoreEventArgs args) { return args.GetTotalSize(); }
        private static long GetBackupRestoreByteCount(BackupRestoreEventArgs args) { return args.GetTransferredSize(); }

        // Transfer progress.
        private static void SetTransferredSize(DataTransferEventArgs args, long size) { args.TransSize = size; }
        private static void SetTransferSuccess(DataTransferEventArgs args, bool success) { args.Success = success; }
        private static long GetTransferFileSize(DataTransferEventArgs args) { return args.FileSize; }

        // Property lists.
        private static object ConvertPlistObject(object value) { return RuntimeHelpers.GetObjectValue(value); }
        private static object CreatePlistStringValue(object value) { return CoreFoundation.CreatePlistString(value); }
        private static bool WritePlistFile(Dictionary<object, object> plist, string path) { File.WriteAllText(path, CoreFoundation.CreatePlistString(plist)); return true; }

        // Archives.
        private static object GetNextZipEntry(ZipInputStream stream, bool skipCurrent) { return stream.GetNextEntry(); }
        private static int ReadZipInputStream(ZipInputStream stream, byte[] buffer, int offset, int count) { return stream.Read(buffer, offset, count); }
        private static bool IsZipEntryDirectory(ZipEntry entry) { return entry.IsDirectory; }

        /// <summary>Whether the archive has an entry at or below the path.</summary>
        private static bool ZipContainsPath(string zipPath, string path)
        {
            using (ZipFile zip = new ZipFile(zipPath))
            {
                foreach (ZipEntry entry in zip)
                {
                    if (entry.Name.StartsWith(path, StringComparison.OrdinalIgnoreCase))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        // Files and streams.
        private static object OpenReadFile(string path) { return new FileStream(path, FileMode.Open, FileAccess.Read); }
        private static long SeekFileStream(FileStream stream, long offset, SeekOrigin origin) { return stream.Seek(offset, origin); }
        private static long GetFileStreamLength(FileStream stream) { return stream.Length; }
        private static long GetFileLength(FileInfo file) { return file.Length; }
        private static void CloseStream(Stream stream) { stream.Close(); }
        private static void DisposeStream(Stream stream) { stream.Dispose(); }
        private static object ReadStreamToEnd(StreamReader reader) { return reader.ReadToEnd(); }
        private static void WriteStreamText(StreamWriter writer, string text) { writer.Write(text); }
        private static object BuildPath(string folder, string name) { return Path.Combine(folder, name); }
        private static object CombinePath(string folder, string name) { return Path.Combine(folder, name); }
        private static object GetFileNameOnly(string path) { return Path.GetFileNameWithoutExtension(path); }
        private static object GetParentPath(string devicePath) { return devicePath.Substring(0, Math.Max(devicePath.TrimEnd('/').LastIndexOf('/'), 0)); }
        private static bool DirectoryExists(string path) { return Directory.Exists(path); }
        private static bool FileExists(string path) { return File.Exists(path); }
        private static void CreateDirectory(string path) { Directory.CreateDirectory(path); }
        private static void CheckFolder(string path) { Directory.CreateDirectory(path); }
        private static void DeleteDirectory(string path, bool recursive) { Directory.Delete(path, recursive); }
        private static object GetServerFileSystem(ServerComputer computer) { return computer.FileSystem; }

        // Text and values.
        private static object GetEncodingString(Encoding encoding, byte[] bytes) { return encoding.GetString(bytes); }
        private static int ReadInt32FromBytes(byte[] bytes, int index) { return BitConverter.ToInt32(bytes, index); }
        private static bool EndsWithComparison(string text, string value, StringComparison comparison) { return text.EndsWith(value, comparison); }
        private static bool MatchesText(string text, string value) { return text.Contains(value); }
        private static object FormatString(string format, object value) { return string.Format(format, value); }
        private static bool IsEmptyText(string text) { return string.IsNullOrEmpty(text); }
        private static object MidText(string text, int start) { return Strings.Mid(text, start); }
        private static object ReplaceText(object text, string find, string replacement) { return Strings.Replace(Conversions.ToString(text), find, replacement); }
        private static object ToText(object value) { return Conversions.ToString(value); }
        private static object ConcatText(string left, string right) { return left + right; }
        private static string ToHexText(byte[] bytes) { return BitConverter.ToString(bytes).Replace("-", string.Empty).ToLower(); }
        private static int FindTextFrom(int start, string text, string value, CompareMethod compare) { return Strings.InStr(start, text, value, compare); }
        private static int FindTextInString(string text, string value, CompareMethod compare) { return Strings.InStr(text, value, compare); }
        private static long ConvertToLong(object value) { return Conversions.ToLong(value); }
        private static double ConvertToDouble(object value) { return Conversions.ToDouble(value); }
        private static bool CompareObjectsEqual(object left, object right, bool textCompare) { return Operators.ConditionalCompareObjectEqual(left, right, textCompare); }
        private static object GetObjectValue(object value) { return RuntimeHelpers.GetObjectValue(value); }
        private static object LateIndexGetValue(object array, object[] indexes, string[] names) { return NewLateBinding.LateIndexGet(array, indexes, names); }
        private static int GetArrayLength(Array array) { return array.Length; }
        private static DateTime GetCurrentTime() { return DateTime.Now; }
        private static Type TypeFromHandle(RuntimeTypeHandle handle) { return Type.GetTypeFromHandle(handle); }
        private static RuntimeTypeHandle GetTypeHandleFromToken(int token) { return TypeResolution.TypeResolver.ResolveTypeHandle(token); }

        /// <summary>There is no iTunes on this computer; its version is empty.</summary>
        private static string GetItunesVersion() { return string.Empty; }

        /// <summary>A version with exactly the given number of parts: "12.4" gives "12.4.0.0" for 4.</summary>
        private static object FormatVersion(string version, int parts)
        {
            List<string> items = new List<string>(version.Split(new[] { '.' }, StringSplitOptions.RemoveEmptyEntries));
            while (items.Count < parts)
            {
                items.Add("0");
            }
            return string.Join(".", items.GetRange(0, parts).ToArray());
        }

        // Errors and messages.
        private static void SetProjectError(Exception ex) { ProjectData.SetProjectError(ex); }
        private static void ClearProjectError() { ProjectData.ClearProjectError(); }
        private static object GetExceptionMessage(Exception ex) { return ex.Message; }
        private static object GetExceptionText(Exception ex) { return ex.ToString(); }
        private static void PopInstallLog(string message) { Common.Log(message); }
        private static void LogMessage(string message, string title) { Common.LogException(message, title); }
        private static void ProcessWindowsEvents() { Application.DoEvents(); }
        private static void ClearStringList(List<string> list) { list.Clear(); }
        private static void ClearByteList(List<byte> list) { list.Clear(); }
    }
}
