/*
 * Moves data between this machine and the device over a raw socket for backup and restore, using
 * big-endian 4-byte integers and 5-byte packet headers (4-byte size plus a command byte) for
 * framing. The receive helpers build on ReceiveBytes, which loops over recv until the requested
 * count arrives or the connection stops. SendFiles walks a file list and calls SendFileToDevice
 * for each path. SendFileToDevice sends the name, then 32 KB chunks each under a command-12
 * header, then a size-1 command-0 end header, updating the shared progressArgs as it goes. Missing
 * files are answered with a command-6 message and collected into a failure dictionary, which
 * SendFiles hands to ReportStatus at the end; SendDirectoryListing reports a directory's entries
 * through the same call.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Device
{
    /// <summary>
    /// iPhone设备对象
    /// </summary>
    /// <remarks></remarks>
    public partial class iPhoneDevice : global::quameVik.CoreFoundation.DeviceFunction, global::quameVik.CoreFoundation.IDevice
    {
        /// <summary>
        /// 把网络字节序的4个字节转换为整数
        /// </summary>
        /// <param name="bytes_Data"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private int ReceiveNetworkInt32(byte[] bytes_Data)
        {
            // Only the first four bytes of bytes_Data are read, so the array must hold at least
            // four or an IndexOutOfRangeException is thrown.
            byte[] bytes_DataBuffer = default;
            byte[] bytes = default;
            bytes = new byte[4];
            // 倒序排列，我们的CPU是LittleEnd，使用的是Intel格式
            bytes[0] = bytes_Data[3];
            bytes[1] = bytes_Data[2];
            bytes[2] = bytes_Data[1];
            bytes[3] = bytes_Data[0];
            bytes_DataBuffer = bytes;
            // Example: input {0x00, 0x00, 0x01, 0x02} becomes {0x02, 0x01, 0x00, 0x00}, which a
            // little-endian BitConverter reads as 258.
            return BitConverter.ToInt32(bytes_DataBuffer, 0);
        }

        /// <summary>
        /// 发送一个整数到手机
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <param name="int_Value"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SendUInt32(int int_Socket, int int_Value)
        {
            int int_Status = default;
            byte[] bytes = default;
            IntPtr hMem = IntPtr.Zero;
            // htonl swaps to network order before GetBytes lays the value out in host order, so
            // the wire carries big-endian bytes: 258 goes out as 00 00 01 02. The checked cast
            // throws OverflowException for a negative value, and nothing here catches it.
            bytes = BitConverter.GetBytes(DeviceInterop.MobileDeviceNative.htonl(checked((uint)int_Value)));
            // send takes an unmanaged pointer, so the bytes are staged in an HGlobal block that
            // the finally always releases.
            hMem = Marshal.AllocHGlobal(4);

            // 采用网络字节序发送
            try
            {
                Marshal.Copy(bytes, 0, hMem, bytes.Length);
                int_Status = DeviceInterop.MobileDeviceNative.send(int_Socket, hMem, 4, 0);
            }
            finally
            {
                Marshal.FreeHGlobal(hMem);
            }

            // A partial send counts as failure; the remaining bytes are not retried.
            return int_Status == 4;
        }

        /// <summary>
        /// 发送命令和大小
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <param name="int_Size"></param>
        /// <param name="byte_Cmd"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SendPacketHeader(int int_Socket, int int_Size, byte byte_Cmd)
        {
            int int_Status = default;
            byte[] bytes = default;
            IntPtr hMem = IntPtr.Zero;
            bytes = BitConverter.GetBytes(DeviceInterop.MobileDeviceNative.htonl(checked((uint)int_Size)));
            // Layout is bytes 0 to 3 holding the big-endian size and byte 4 holding the command.
            // Example: size 32769 with command 12 is sent as 00 00 80 01 0C.
            hMem = Marshal.AllocHGlobal(5);
            // 发送长度, 采用网络字节序
            try
            {
                Marshal.Copy(bytes, 0, hMem, bytes.Length);
                Marshal.WriteByte(hMem, 4, byte_Cmd);
                int_Status = DeviceInterop.MobileDeviceNative.send(int_Socket, hMem, 5, 0);
            }
            finally
            {
                Marshal.FreeHGlobal(hMem);
            }

            // True only when all five header bytes were accepted by a single send call.
            return int_Status == 5;
        }

        /// <summary>
        /// 向Socket发送指定长度的字节
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <param name="bytes_Buffer"></param>
        /// <param name="int_Len"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SendBytes(int int_Socket, byte[] bytes_Buffer, int int_Len)
        {
            int int_Status = default;
            IntPtr hMem = IntPtr.Zero;
            // 发送到Socket
            hMem = Marshal.AllocHGlobal(int_Len);
            try
            {
                // Only the first int_Len bytes are copied, so bytes_Buffer may be longer than
                // int_Len but never shorter.
                Marshal.Copy(bytes_Buffer, 0, hMem, int_Len);
                int_Status = DeviceInterop.MobileDeviceNative.send(int_Socket, hMem, int_Len, 0);
            }
            finally
            {
                Marshal.FreeHGlobal(hMem);
            }

            // One send call only; a short write returns false and is not resumed.
            return int_Status == int_Len;
        }

        /// <summary>
        /// 读取手机发来的SOCKET字符串
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string ReceiveString(int int_Socket)
        {
            uint uint_Count = default;
            string ret = null;
            try
            {

                // 先读出4个字节的长度信息
                byte[] bytes = ReceiveBytes(int_Socket, 4);
                // htonl is its own inverse, so applying it to the received bytes turns network
                // order back into a host value. If ReceiveBytes returns null or fewer than four
                // bytes, ToUInt32 throws and the catch below logs it.
                uint_Count = DeviceInterop.MobileDeviceNative.htonl(BitConverter.ToUInt32(bytes, 0));
                // 不要太长了
                if (uint_Count > 0u && uint_Count < 4096u)
                {
                    // 按照长度，继续读取数据
                    byte[] byteBuf = ReceiveBytes(int_Socket, checked((int)uint_Count));
                    // The length must be 1 to 4095; anything else leaves ret null without reading
                    // the body. ReceiveBytes can return fewer bytes than requested when the
                    // connection ends, so the string may be shorter than announced.
                    if (byteBuf != null)
                        ret = Encoding.UTF8.GetString(byteBuf);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Errors are logged only; the caller sees null.
                Common.LogException(ex.ToString(), ResourceStrings.StringTable.GetString(415690));
                ProjectData.ClearProjectError();
            }

            // Null means a zero or oversized length, no body data, or an exception.
            return ret;
        }

        /// <summary>
        /// 从Socket中取出数字
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private int ReceiveInt32(int int_Socket)
        {
            byte[] bytes_Int = default;
            int int_Result = default;
            // -1 is what callers get when four bytes could not be read.
            int_Result = -1;
            // 先读出4个字节的长度信息
            bytes_Int = ReceiveBytes(int_Socket, 4);
            if (bytes_Int != null && bytes_Int.Length == 4)
            {
                // The checked cast throws OverflowException for wire values above int.MaxValue,
                // and this method does not catch it.
                int_Result = checked((int)DeviceInterop.MobileDeviceNative.htonl(BitConverter.ToUInt32(bytes_Int, 0)));
            }

            return int_Result;
        }

        /// <summary>
        /// 从Socket中取出字节
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private byte ReceiveByte(int int_Socket)
        {
            byte[] bytes = default;
            byte result = default;
            // 255 is returned when no byte arrives.
            result = byte.MaxValue;
            bytes = ReceiveBytes(int_Socket, 1);
            if (bytes != null && bytes.Length == 1)
            {
                result = bytes[0];
            }

            return result;
        }

        /// <summary>
        /// 从Socket中取出字节
        /// </summary>
        /// <param name="int_Socket">被操作的Socket</param>
        /// <param name="int_Len">字节数</param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private byte[] ReceiveBytes(int int_Socket, int int_Len)
        {
            byte[] result = null;
            IntPtr hBuf = IntPtr.Zero;
            int int_Status = default;
            uint int_Recved = default;
            IntPtr hPtr = default;
            try
            {
                // A zero length returns null without allocating.
                if (int_Len != 0)
                {
                    hBuf = Marshal.AllocHGlobal(int_Len);
                    int_Status = -1;
                    int_Recved = 0u;
                    hPtr = hBuf;
                    // Reads until int_Len bytes are in, or recv reports a closed connection (0) or
                    // an error (negative).
                    while (int_Recved < int_Len)
                    {
                        // Only the remaining count is requested at the current offset, so the
                        // buffer cannot overrun. Example: for int_Len 10, a first recv of 6 makes
                        // the next call ask for 4 at offset 6.
                        int_Status = DeviceInterop.MobileDeviceNative.recv(int_Socket, hPtr, checked((int)(int_Len - unchecked((long)int_Recved))), 0);
                        // 如果一个字节都没有接收到
                        if (int_Status <= -1 || int_Status == 0)
                        {
                            break;
                        }

                        int_Recved = checked(int_Recved + (uint)int_Status);
                        // Advances the write pointer past the bytes just received.
                        hPtr = IntPtr.Add(hPtr, int_Status);
                    }

                    // 把数据返回
                    if (int_Recved > 0L)
                    {
                        // The array length works out to int_Recved, so a connection that stops
                        // early yields a shorter array. Callers that need an exact size must check
                        // Length.
                        result = new byte[checked((int)unchecked(int_Recved - 1L) + 1)];
                        Marshal.Copy(hBuf, result, 0, result.Length);
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.LogException(ex.ToString(), ResourceStrings.StringTable.GetString(415730));
                ProjectData.ClearProjectError();
            }

            // Freed outside the try so the block is released after an exception as well.
            if (hBuf != IntPtr.Zero)
            {
                // 释放内存
                Marshal.FreeHGlobal(hBuf);
            }

            return result;
        }

        /// <summary>
        /// 发送一个文件到手机
        /// </summary>
        /// <param name="backupType"></param>
        /// <param name="int_Socket"></param>
        /// <param name="str_RootPath"></param>
        /// <param name="str_Path"></param>
        /// <param name="dic_FailList"></param>
        /// <param name="handler"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SendFileToDevice(BackupType backupType, int int_Socket, string str_RootPath, string str_Path, ref Dictionary<object, object> dic_FailList, BackupRestoreHandler handler)
        {
            int int_Size = default;
            uint int_Read = default;
            // Stays -1 unless the local file is streamed to the end, and decides both the return
            // value and whether the end marker or an error message is sent.
            int int_Taken = -1;
            try
            {
                // 先发送文件名
                int int_NameBytes = Encoding.UTF8.GetByteCount(str_Path);
                // The name length is the UTF-8 byte count, not the character count, and is sent
                // big-endian ahead of the name itself.
                uint uint_NameLen = DeviceInterop.MobileDeviceNative.htonl(checked((uint)int_NameBytes));
                if (DeviceInterop.MobileDeviceNative.send(int_Socket, ref uint_NameLen, 4, 0) != 4)
                {
                    return false;
                }

                // The returned pointer is sent using the UTF-8 byte count computed above.
                IntPtr hName = global::quameVik.Device.CoreFoundation.StringToHeap(str_Path, Encoding.UTF8);
                if (DeviceInterop.MobileDeviceNative.send(int_Socket, hName, int_NameBytes, 0) != int_NameBytes)
                {
                    return false;
                }

                string str_PathName;
                // Strings.InStr is 1-based and returns 0 when the marker is absent, so Mid then
                // starts at 1 and keeps the whole path. Otherwise Mid keeps the text after the
                // marker's first character. One resource substring is then replaced by another to
                // form the local relative path.
                str_PathName = Strings.Mid(str_Path, checked(Strings.InStr(str_Path, ResourceStrings.StringTable.GetString(415784), CompareMethod.Binary) + 1)).Replace(ResourceStrings.StringTable.GetString(415790), ResourceStrings.StringTable.GetString(415796));
                // 获得本地文件名
                string str_LocPath = (string)CombinePath(str_RootPath, str_PathName);
                // 找到本地的文件
                if (IsPathInsideRoot(str_RootPath, str_LocPath) && File.Exists(str_LocPath))
                {
                    // l_Sent counts the bytes sent so far and is compared with the stream length
                    // to end the loop.
                    long l_Sent = 0L;
                    // Each chunk is at most 32768 bytes.
                    var bytes_Read1 = new byte[32768];
                    using (var streamFile = new FileStream(str_LocPath, FileMode.Open, FileAccess.Read))
                    {
                        // 直到传输完毕
                        while (l_Sent < streamFile.Length)
                        {
                            // 获得下一段文件的长度
                            int_Read = checked((uint)Math.Min(streamFile.Length - l_Sent, bytes_Read1.Length));
                            // The header size counts the command byte as well as the chunk.
                            // Example: a 100,000-byte file goes out as chunks of 32768, 32768,
                            // 32768 and 1696 under headers of 32769, 32769, 32769 and 1697, each
                            // with command 12.
                            if (!SendPacketHeader(int_Socket, checked((int)(unchecked((long)int_Read) + 1L)), 12))
                            {
                                return false;
                            }

                            // 读取文件
                            int_Size = streamFile.Read(bytes_Read1, 0, checked((int)int_Read));
                            // A zero-byte read ends the loop, and the file is then treated as
                            // finished.
                            if (int_Size <= 0)
                            {
                                break;
                            }

                            // 发送一段数据
                            if (!CallWriteDeviceBytes(this, int_Socket, bytes_Read1, int_Size))
                            {
                                return false;
                            }

                            // 发送成功，则记录发送字节数
                            l_Sent = checked(l_Sent + int_Size);
                            // Only backup types other than Unback add to the shared
                            // transferred-byte count.
                            if (backupType != BackupType.Unback)
                            {
                                progressArgs.SetTransferredSize(checked(GetBackupRestoreByteCount(progressArgs) + int_Size));
                            }

                            // 修改进度条
                            if (progressArgs.GetTotalSize() > 0L)
                            {
                                // Percent is transferred*100/total; for example, 50,000 of 200,000
                                // bytes gives 25. The total > 0 guard prevents division by zero.
                                SetBackupRestoreProgress(progressArgs, (double)checked(progressArgs.GetTransferredSize() * 100L) / (double)progressArgs.GetTotalSize());
                            }

                            // 产生一个事件
                            OnBackupRestoreProgress(handler);
                        }
                    }

                    // Set only after the stream loop exits without an early return.
                    int_Taken = 0;
                }

                // The end marker is a header of size 1 with command 0 and no payload, and its send
                // result is not checked.
                if (int_Taken == 0)
                {
                    // 发送完成标志
                    SendPacketHeader(int_Socket, 1, 0);
                    return true;
                }

                // 文件不存在
                string str_Message = ResourceStrings.StringTable.GetString(415802);
                // The message is sent as UTF-8 under a command-6 header whose size is the byte
                // length plus one.
                byte[] Utf8Buffer = Encoding.UTF8.GetBytes(str_Message);
                SendPacketHeader(int_Socket, checked(unchecked(Utf8Buffer.Length) + 1), 6);
                CallWriteDeviceBytes(this, int_Socket, Utf8Buffer, Utf8Buffer.Length);
                // The failure entry pairs the message with code -6 under resource keys and is
                // keyed by the device path. A duplicate path makes Dictionary.Add throw, and the
                // catch below then returns false because int_Taken is still -1.
                var ret = new Dictionary<object, object>();
                ret.Add(ResourceStrings.StringTable.GetString(415814), str_Message);
                ret.Add(ResourceStrings.StringTable.GetString(415852), -6);
                dic_FailList.Add(str_Path, ret);
                // The device has its error for this file, so the next file can follow.
                return true;
            }
            catch (Exception ex)
            {
                // Exceptions are logged, and the result then depends on int_Taken.
                ProjectData.SetProjectError(ex);
                Common.LogException(ex.ToString(), ResourceStrings.StringTable.GetString(415886));
                ProjectData.ClearProjectError();
            }

            // False also covers exceptions, so SendFiles stops at the first file that fails; a
            // missing file is recorded above and does not stop it.
            return int_Taken == 0;
        }

        /// <summary>
        /// 判断本地路径是否位于根目录之内
        /// </summary>
        /// <param name="str_RootPath"></param>
        /// <param name="str_LocPath"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private static bool IsPathInsideRoot(string str_RootPath, string str_LocPath)
        {
            try
            {
                // A null or empty root is resolved against the current directory.
                string str_Base = Path.GetFullPath(string.IsNullOrEmpty(str_RootPath) ? "." : str_RootPath);
                // The trailing separator stops a sibling such as "C:\database\x" from matching a
                // root of "C:\data".
                if (!str_Base.EndsWith(Path.DirectorySeparatorChar.ToString()) && !str_Base.EndsWith(Path.AltDirectorySeparatorChar.ToString()))
                {
                    str_Base += Path.DirectorySeparatorChar;
                }

                // GetFullPath resolves ".." segments, so a relative path that climbs out of the
                // root no longer starts with the base.
                string str_Full = Path.GetFullPath(str_LocPath);
                // The comparison ignores case. The root directory itself, without a trailing
                // separator, does not count as inside.
                return str_Full.StartsWith(str_Base, StringComparison.OrdinalIgnoreCase);
            }
            catch (Exception)
            {
                // Any path that GetFullPath rejects yields false, so SendFileToDevice treats the
                // file as missing.
                return false;
            }
        }

        /// <summary>
        /// 发送一组文件到手机
        /// </summary>
        /// <param name="backupType"></param>
        /// <param name="int_Socket"></param>
        /// <param name="str_RootPath"></param>
        /// <param name="arr_Files"></param>
        /// <param name="handler"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SendFiles(BackupType backupType, int int_Socket, string str_RootPath, Array arr_Files, BackupRestoreHandler handler)
        {
            object h_RootFile = default;
            IEnumerator enum_Files = default;
            bool bool_Finish = false;

            Array arr_FullFile;

            Dictionary<object, object> dic_FileList;
            try
            {
                // Element 1 of arr_Files must itself be an array; otherwise nothing is sent or
                // reported and false is returned.
                if (NewLateBinding.LateIndexGet(arr_Files, new object[] { 1 }, null) != null &&
                    NewLateBinding.LateIndexGet(arr_Files, new object[] { 1 }, null) is Array)
                {
                    arr_FullFile = (Array)NewLateBinding.LateIndexGet(arr_Files, new object[] { 1 }, null);

                    // 初始化文件列表
                    dic_FileList = new Dictionary<object, object>();
                    // Called with this handler before any file is sent.
                    CallRegisterBackupRestoreHandler(this, handler);
                    try
                    {
                        enum_Files = arr_FullFile.GetEnumerator();
                        while (enum_Files.MoveNext())
                        {
                            // Non-string elements are skipped by the type test below.
                            h_RootFile = RuntimeHelpers.GetObjectValue(enum_Files.Current);
                            // 是文件，则发送文件
                            if (h_RootFile is string)
                            {
                                // 如果文件有问题
                                if (!SendFileToDevice(backupType, int_Socket, str_RootPath, Conversions.ToString(h_RootFile), ref dic_FileList, handler))
                                {
                                    // The first false result stops the loop, but the status report
                                    // below still runs.
                                    break;
                                }
                            }
                        }
                    }
                    finally
                    {
                        // The enumerator is disposed when it supports IDisposable.
                        if (enum_Files is IDisposable)
                            (enum_Files as IDisposable).Dispose();
                    }

                    OnBackupRestoreProgress(handler);
                    // Called after the loop and before the status report.
                    CallValidateDeviceRange(this, int_Socket, 0);
                    // 把数据返回
                    if (dic_FileList.Count > 0)
                    {
                        // Any recorded failures are reported with code -13 and the failure
                        // dictionary.
                        bool_Finish = ReportStatus(int_Socket, -13, ResourceStrings.StringTable.GetString(415932), dic_FileList);
                    }
                    else
                    {
                        // With no failures, code 0 is reported with an empty message and an empty
                        // dictionary; the method returns ReportStatus's result either way.
                        bool_Finish = ReportStatus(int_Socket, 0, "", new Dictionary<object, object>());
                    }

                    // 清理返回列表
                    dic_FileList.Clear();
                    dic_FileList = null;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Common.LogException(ex.ToString(), ResourceStrings.StringTable.GetString(415960));
                ProjectData.ClearProjectError();
            }

            return bool_Finish;
        }

        /// <summary>
        /// 获得目录内的列表
        /// </summary>
        /// <param name="int_Socket"></param>
        /// <param name="str_Name"></param>
        /// <param name="arr_Files"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool SendDirectoryListing(int int_Socket, string str_Name, Array arr_Files)
        {
            bool bool_Status = false;

            Dictionary<object, object> dicFileList;
            Dictionary<object, object> my_File;
            try
            {
                // 初始化要返回的文件列表
                dicFileList = new Dictionary<object, object>();

                // 开始获取子目录
                string[] arr_DirNames = Directory.GetDirectories(str_Name);
                // Subdirectories are listed first, and only the entries directly inside str_Name
                // are included.
                for (int i = 0; i < arr_DirNames.Length; i++)
                {
                    string str_File = arr_DirNames[i];
                    var file_List = new DirectoryInfo(str_File);
                    // 排除一些系统目录
                    if (file_List.Name.Contains(ResourceStrings.StringTable.GetString(416004)))
                    {
                        // Subdirectories whose names contain the resource string are left out of
                        // the listing.
                        continue;
                    }

                    my_File = new Dictionary<object, object>();
                    // 设置成文件夹
                    my_File.Add(ResourceStrings.StringTable.GetString(416022), ResourceStrings.StringTable.GetString(416046));
                    // Folders are reported with a size of 0 beside their last write time in UTC.
                    my_File.Add(ResourceStrings.StringTable.GetString(416088), 0);
                    my_File.Add(ResourceStrings.StringTable.GetString(416112), file_List.LastWriteTimeUtc);
                    // Entries are keyed by name only, so the listing holds no paths.
                    dicFileList.Add(file_List.Name, my_File);
                }

                // Files are added after the folders, with their byte length and last write time in
                // UTC.
                string[] arr_FileNames = Directory.GetFiles(str_Name);
                for (int j = 0; j < arr_FileNames.Length; j++)
                {
                    // 增加文件到集合中
                    string str_FileName = arr_FileNames[j];
                    var file_InfoList = new FileInfo(str_FileName);
                    my_File = new Dictionary<object, object>();
                    my_File.Add(ResourceStrings.StringTable.GetString(416160), ResourceStrings.StringTable.GetString(416184));
                    my_File.Add(ResourceStrings.StringTable.GetString(416222), file_InfoList.Length);
                    my_File.Add(ResourceStrings.StringTable.GetString(416246), file_InfoList.LastWriteTimeUtc);
                    dicFileList.Add(file_InfoList.Name, my_File);
                }

                // 把数据返回
                bool_Status = ReportStatus(int_Socket, 0, "", dicFileList);
            }
            catch (Exception ex)
            {
                // A missing or unreadable directory ends up here, and the method returns false; an
                // exception raised before ReportStatus means nothing is reported.
                ProjectData.SetProjectError(ex);
                Common.LogException(ex.ToString(), ResourceStrings.StringTable.GetString(416294));
                ProjectData.ClearProjectError();
            }

            return bool_Status;
        }
    }
}
