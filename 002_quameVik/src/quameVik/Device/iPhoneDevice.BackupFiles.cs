/*
 * Handles backup and restore requests arriving on a device connection; each handler reads its
 * arguments from a late-bound array and maps device-side paths to local paths under a backup
 * folder. Every derived local path is checked with IsWithinFolder before anything is created,
 * moved, copied or deleted. CopyBackupFile reads a stream of typed records from the connection,
 * writes file contents to disk and raises progress through the handler as bytes arrive. Each
 * request handler ends by sending a four-part reply through ReportStatus, so the device gets an
 * answer even when a path check fails.
 */
namespace quameVik.Device
{
	using Microsoft.VisualBasic;
	using Microsoft.VisualBasic.CompilerServices;
	using Microsoft.VisualBasic.Devices;
	using Microsoft.VisualBasic.MyServices;
	using System;
	using System.Collections.Generic;
	using System.IO;
	using System.Runtime.CompilerServices;
	using System.Security.Cryptography;
	using System.Text;
	using quameVik.CoreFoundation;

	public partial class iPhoneDevice : DeviceFunction, quameVik.CoreFoundation.IDevice
	{
		/// <summary>
		/// Prepares a folder when args[1] is a version string that differs from SystemVersion: an
		/// Unback backup gets a fixed subfolder, any other type gets the folder named by the text
		/// after the first separator. Exceptions are logged rather than thrown, so the method
		/// returns false instead of failing.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool ProcessBackupItem(BackupType backupType, int connectionId, string backupFolder, Array args)
		{
			string unbackFolder;
			string targetFolder;
			string relativePath;
			bool result = false;
			string version;
			try
			{
				// With fewer than two arguments nothing is sent and false is returned.
				if (args.Length >= 2)
				{
					if (LateIndexGetValue(args, new object[] { 1 }, null) != null && NewLateBinding.LateIndexGet(args, new object[] { 1 }, null) is string)
					{
						version = Conversions.ToString(NewLateBinding.LateIndexGet(args, new object[] { 1 }, null));
						// Matching versions skip folder work but still reach the status reply
						// below.
						if (Operators.CompareString(version, SystemVersion, false) != 0)
						{
							if (backupType == BackupType.Unback)
							{
								unbackFolder = (string)CombinePath(backupFolder, ResourceStrings.StringTable.GetString(416374));
								if (!DirectoryExists(unbackFolder))
								{
									CreateDirectory(unbackFolder);
								}
							}
							else
							{
								// InStr is 1-based and returns 0 when the separator is missing, so
								// Mid starts just after the first separator, or at position 1 to
								// keep the whole string.
								relativePath = (string)ReplaceText(Strings.Mid(version, checked(Strings.InStr(version, ResourceStrings.StringTable.GetString(416392), CompareMethod.Binary) + 1)), ResourceStrings.StringTable.GetString(416398), ResourceStrings.StringTable.GetString(416404));
								targetFolder = System.IO.Path.Combine(backupFolder, relativePath);
								// A relative path that climbs out of backupFolder gets no folder.
								if (IsWithinFolder(backupFolder, targetFolder))
								{
									CheckFolder(targetFolder);
								}
							}
						}
						// Reached whenever args[1] is a string, so only that case reports success.
						result = ReportStatus(connectionId, 0, "", null);
					}
				}
			}
			catch (Exception ex)
			{
				SetProjectError(ex);
				quameVik.CoreFoundation.Common.LogException((string)GetExceptionText(ex), ResourceStrings.StringTable.GetString(416410));
				ClearProjectError();
			}
			return result;
		}

		/// <summary>
		/// Receives file records until an end condition and writes them under backupFolder. It
		/// returns true only when args[3] holds a total size; the status reply is sent in either
		/// case.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool CopyBackupFile(BackupType backupType, int connectionId, string backupFolder, Array args, BackupRestoreHandler handler)
		{
			bool finished = false;
			int length = 0;
			long received = 0L;
			long totalSize = 0L;
			byte itemType;
			string header;
			string devicePath;
			string localPath;
			string fileName;
			byte[] hash;
			SHA1CryptoServiceProvider sha1;
			int start;
			byte[] buffer = null;
			byte nextType;
			int nextLength;
			int written;
			int chunkSize;
			// args[3] is the expected byte total that drives progress; zero falls back to the
			// Unback size-based progress below.
			if (args.Length >= 4 && NewLateBinding.LateIndexGet(args, new object[] { 3 }, null) != null)
			{
				totalSize = Convert.ToInt64(GetObjectValue(NewLateBinding.LateIndexGet(args, new object[] { 3 }, null)));
				received = 0L;
				length = 0;
				// Each record starts with two strings, a length and a type byte; an empty string,
				// a negative length or type 255 ends the loop.
				while (true)
				{
					header = ReceiveString(connectionId);
					if (string.IsNullOrEmpty(header))
					{
						break;
					}
					devicePath = ReceiveString(connectionId);
					if (IsEmptyText(devicePath))
					{
						break;
					}
					fileName = string.Empty;
					localPath = string.Empty;
					// Unback names each local file by a SHA-1 of the device name, so the layout
					// does not follow the device's folders.
					if (backupType == BackupType.Unback)
					{
						start = 1;
						if (devicePath.StartsWith(ResourceStrings.StringTable.GetString(416482), StringComparison.OrdinalIgnoreCase))
						{
							start = checked(start + 9);
						}
						// The search for the name's separator starts at position 1, or 10 when the
						// device path begins with the prefix.
						fileName = Strings.Mid(devicePath, FindTextFrom(start, devicePath, ResourceStrings.StringTable.GetString(416504), CompareMethod.Binary));
						sha1 = new SHA1CryptoServiceProvider();
						// The hash input is the UTF-8 bytes of the name, so equal names always map
						// to the same local file.
						hash = sha1.ComputeHash(Encoding.UTF8.GetBytes(fileName));
						sha1.Clear();
						localPath = System.IO.Path.Combine(backupFolder, (string)ConcatText(ResourceStrings.StringTable.GetString(416510), ToHexText(hash)));
					}
					else
					{
						fileName = Strings.Mid(devicePath, checked(Strings.InStr(devicePath, ResourceStrings.StringTable.GetString(416530), CompareMethod.Binary) + 1)).Replace(ResourceStrings.StringTable.GetString(416536), ResourceStrings.StringTable.GetString(416542));
						localPath = System.IO.Path.Combine(backupFolder, fileName);
					}
					length = ReceiveInt32(connectionId);
					if (length < 0)
					{
						break;
					}
					itemType = ReceiveByte(connectionId);
					if (itemType == 255)
					{
						break;
					}
					// Checked once per record; records for paths outside the folder are still read
					// off the connection.
					bool localPathInside = IsWithinFolder(backupFolder, localPath);
					// Type 0 creates or truncates an empty file and carries no body to read.
					if (itemType == 0)
					{
						if (localPathInside)
						{
							FileStream emptyFile = new FileStream(localPath, FileMode.Create);
							CloseStream(emptyFile);
						}
						continue;
					}
					// Type 12 carries file data, possibly split over several consecutive type 12
					// records that all go to the same file.
					if (itemType == 12)
					{
						buffer = new byte[32768];
						bool streamEnded = false;
						// Outside paths write to Stream.Null so the bytes are still consumed and
						// the connection stays in step.
						using (Stream stream = localPathInside ? (Stream)new FileStream(localPath, FileMode.Create) : Stream.Null)
						{
							while (true)
							{
								// The length includes the type byte already read, so one is
								// subtracted to get the data size.
								length = checked(length - 1);
								written = 0;
								chunkSize = 0;
								while (written < length)
								{
									// Each read is capped at the buffer length; with 40000 bytes
									// left and a 32768 buffer, the first read is 32768 and the
									// next 7232.
									chunkSize = (checked(length - written) <= buffer.Length) ? checked(length - written) : buffer.Length;
									buffer = (byte[])CallReadAfcBytes(this, connectionId, chunkSize);
									stream.Write(buffer, 0, chunkSize);
									written = checked(written + chunkSize);
									received = checked(received + chunkSize);
									if (totalSize > 0L)
									{
										// Maps the byte fraction onto the span between estimate
										// and progress; with estimate 10, progress 50 and half the
										// bytes received, it gives 40 times 0.5 plus 10, which is
										// 30.
										progressArgs.Progress = (GetEventProgress(progressArgs) - GetEventEstimate(progressArgs)) * ((double)received / (double)totalSize) + GetEventEstimate(progressArgs);
										InvokeBackupRestoreHandler(handler);
									}
									else if (backupType == BackupType.Unback && progressArgs.GetTotalSize() > 0L)
									{
										progressArgs.SetCompletedSize(checked(progressArgs.GetCompletedSize() + chunkSize));
										// Here progress is completed bytes as a percentage, for
										// example 250 of 1000 giving 25.
										SetBackupRestoreProgress(progressArgs, (double)checked(progressArgs.GetCompletedSize() * 100L) / (double)GetEventSize(progressArgs));
										InvokeBackupRestoreHandler(handler);
									}
								}
								length = 0;
								// A zero length after a data record ends the whole transfer, not
								// just this file.
								nextLength = GetDeviceValue2(this, connectionId);
								if (nextLength == 0)
								{
									streamEnded = true;
									break;
								}
								// A following record of another type closes this file; its body is
								// skipped unless its type is 0, and then the outer loop reads the
								// next header.
								nextType = ReceiveByte(connectionId);
								if (nextType != 12)
								{
									if (nextType != 0)
									{
										ReceiveBytes(connectionId, checked(nextLength - 1));
									}
									break;
								}
								length = nextLength;
							}
						}
						if (streamEnded)
						{
							break;
						}
						continue;
					}
					// Any other type has its body read and dropped; only types other than 11 are
					// logged, with the type shown in hexadecimal.
					ReceiveBytes(connectionId, checked(length - 1));
					if (itemType != 11)
					{
						string message = string.Format(ResourceStrings.StringTable.GetString(416548), Convert.ToString(itemType, 16));
						LogMessage(message, ResourceStrings.StringTable.GetString(416594));
					}
				}
				finished = true;
			}
			ReportStatus(connectionId, 0, "", new Dictionary<object, object>());
			return finished;
		}

		/// <summary>
		/// Moves files named by the keys of the dictionary in args[1] to the names in its values,
		/// replacing any existing target, within backupFolder.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool ReplaceBackupFiles(int connectionId, string backupFolder, Array args)
		{
			Dictionary<object, object> fileMap;
			KeyValuePair<object, object> item;
			string sourcePath;
			string targetPath;
			Dictionary<object, object>.Enumerator enumerator = default(Dictionary<object, object>.Enumerator);
			if (NewLateBinding.LateIndexGet(args, new object[] { 1 }, null) != null)
			{
				fileMap = (Dictionary<object, object>)NewLateBinding.LateIndexGet(args, new object[] { 1 }, null);
				try
				{
					enumerator = fileMap.GetEnumerator();
					while (enumerator.MoveNext())
					{
						item = enumerator.Current;
						// Only entries whose key and value are both of the type resolved from the
						// token are moved; others are skipped.
						if (item.Value != null && (object)item.Value.GetType() == (object)TypeFromHandle(TypeResolution.TypeResolver.ResolveTypeHandle(16777221))
							&& item.Key != null
							&& (object)item.Key.GetType() == (object)Type.GetTypeFromHandle(GetTypeHandleFromToken(16777221))
							&& item.Value != null
							&& (object)item.Value.GetType() == (object)TypeFromHandle(GetTypeHandleFromToken(16777221)))
						{
							string sourceName = Conversions.ToString(item.Key);
							sourceName = Strings.Mid(sourceName, checked(Strings.InStr(sourceName, ResourceStrings.StringTable.GetString(416658), CompareMethod.Binary) + 1)).Replace(ResourceStrings.StringTable.GetString(416664), ResourceStrings.StringTable.GetString(416670));
							string targetName = (string)ToText(item.Value);
							targetName = ((string)MidText(targetName, checked(Strings.InStr(targetName, ResourceStrings.StringTable.GetString(416676), CompareMethod.Binary) + 1))).Replace(ResourceStrings.StringTable.GetString(416682), ResourceStrings.StringTable.GetString(416688));
							sourcePath = System.IO.Path.Combine(backupFolder, sourceName);
							targetPath = (string)CombinePath(backupFolder, targetName);
							// The move needs both paths inside the folder and the source present;
							// a missing source is skipped.
							if (IsWithinFolder(backupFolder, sourcePath) && IsWithinFolder(backupFolder, targetPath) && System.IO.File.Exists(sourcePath))
							{
								if (System.IO.File.Exists(targetPath))
								{
									System.IO.File.Delete(targetPath);
								}
								System.IO.File.Move(sourcePath, targetPath);
							}
						}
						// Runs once per entry, whether or not it was moved.
						ProcessWindowsEvents();
					}
				}
				finally
				{
					enumerator.Dispose();
				}
			}
			return ReportStatus(connectionId, 0, "", new Dictionary<object, object>());
		}

		/// <summary>
		/// Deletes, with all contents, the folder named by the first element of the array in
		/// args[1] after stripping text up to the first separator.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool ResolveBackupPath(int connectionId, string backupFolder, Array args)
		{
			Array paths;
			string folder;
			if (LateIndexGetValue(args, new object[] { 1 }, null) != null && NewLateBinding.LateIndexGet(args, new object[] { 1 }, null).GetType().IsArray)
			{
				paths = (Array)NewLateBinding.LateIndexGet(args, new object[] { 1 }, null);
				if (paths != null)
				{
					folder = Conversions.ToString(LateIndexGetValue(paths, new object[] { 0 }, null));
					folder = Strings.Mid(folder, checked(FindTextInString(folder, ResourceStrings.StringTable.GetString(416694), CompareMethod.Binary) + 1)).Replace(ResourceStrings.StringTable.GetString(416700), ResourceStrings.StringTable.GetString(416706));
					folder = System.IO.Path.Combine(backupFolder, folder);
					// The deletion is limited to existing folders inside backupFolder.
					if (IsWithinFolder(backupFolder, folder) && DirectoryExists(folder))
					{
						DeleteDirectory(folder, true);
					}
				}
			}
			return ReportStatus(connectionId, 0, "", new Dictionary<object, object>());
		}

		/// <summary>
		/// Copies one item to another within backupFolder, overwriting the target; a folder is
		/// copied with its contents, a file as a single file.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool CopyBackupItem(int connectionId, string backupFolder, Array args)
		{
			string targetName;
			string sourceName;
			string sourcePath;
			string targetPath;
			// At least three arguments are needed, since indexes 1 and 2 are read.
			if (args.Length > 2)
			{
				sourceName = Conversions.ToString(NewLateBinding.LateIndexGet(args, new object[] { 1 }, null));
				targetName = (string)ToText(LateIndexGetValue(args, new object[] { 2 }, null));
				sourceName = (string)ReplaceText(MidText(sourceName, checked(Strings.InStr(sourceName, ResourceStrings.StringTable.GetString(416712), CompareMethod.Binary) + 1)), ResourceStrings.StringTable.GetString(416718), ResourceStrings.StringTable.GetString(416724));
				targetName = Strings.Mid(targetName, checked(Strings.InStr(targetName, ResourceStrings.StringTable.GetString(416730), CompareMethod.Binary) + 1)).Replace(ResourceStrings.StringTable.GetString(416736), ResourceStrings.StringTable.GetString(416742));
				sourcePath = System.IO.Path.Combine(backupFolder, sourceName);
				targetPath = System.IO.Path.Combine(backupFolder, targetName);
				if (IsWithinFolder(backupFolder, sourcePath) && IsWithinFolder(backupFolder, targetPath))
				{
					if (System.IO.Directory.Exists(sourcePath))
					{
						((FileSystemProxy)GetServerFileSystem(new ServerComputer())).CopyDirectory(sourcePath, targetPath, true);
					}
					else if (FileExists(sourcePath))
					{
						System.IO.File.Copy(sourcePath, targetPath, true);
					}
				}
			}
			return ReportStatus(connectionId, 0, "", new Dictionary<object, object>());
		}

		/// <summary>
		/// Returns true when path resolves to baseFolder itself or to a path under it, comparing
		/// full paths without case. For base C:\b, C:\b\x passes, while C:\bc\x and C:\b\..\y fail
		/// because the separator must follow the root and GetFullPath resolves the dot segments.
		/// </summary>
		private static bool IsWithinFolder(string baseFolder, string path)
		{
			string separator = System.IO.Path.DirectorySeparatorChar.ToString();
			// An empty or null base means the current directory; trailing separators are trimmed
			// so the two comparisons below line up.
			string root = System.IO.Path.GetFullPath(string.IsNullOrEmpty(baseFolder) ? "." : baseFolder).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar);
			string full = System.IO.Path.GetFullPath(path).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar);
			return string.Equals(full, root, StringComparison.OrdinalIgnoreCase) || full.StartsWith(root + separator, StringComparison.OrdinalIgnoreCase);
		}

		/// <summary>
		/// Replies 0 when the drive holding path has any free space and -1 when it has none,
		/// sending the free byte count in both cases.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool CheckFreeDiskSpace(int connectionId, string path)
		{
			int status = -1;
			string pathRoot = System.IO.Path.GetPathRoot(path);
			DriveInfo driveInfo = new DriveInfo(pathRoot);
			if (driveInfo.TotalFreeSpace > 0L)
			{
				status = 0;
			}
			return ReportStatus(connectionId, status, "", driveInfo.TotalFreeSpace);
		}

		/// <summary>
		/// Sends a four-item list: a fixed leading string, the status code, the message, and the
		/// data. An empty message or null data is replaced by a fixed string, so the list always
		/// has four items.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool ReportStatus(int connectionId, int statusCode, string message = "", object data = null)
		{
			List<object> list = new List<object>();
			list.Add(ResourceStrings.StringTable.GetString(416748));
			list.Add(statusCode);
			if (string.IsNullOrEmpty(message))
			{
				list.Add(ResourceStrings.StringTable.GetString(416798));
			}
			else
			{
				list.Add(message);
			}
			if (data != null)
			{
				list.Add(GetObjectValue(data));
			}
			else
			{
				list.Add(ResourceStrings.StringTable.GetString(416854));
			}
			return CallSendMessageManaged(this, connectionId, list);
		}
	}
}
