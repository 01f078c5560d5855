/*
 * Copies selected entries of an app package onto a device through an AFC file handle and reports
 * progress. InstallApplicationPackage checks the package and extracts one info file into a local
 * folder. It reads an identifier from that file, opens a house-arrest AFC handle for it, and
 * passes the handle to CopyZipEntriesToDevice, which streams matching zip entries to device paths.
 * RewritePropertyListEntry and MoveAppFilesFromManifest reshape a plist or a local folder before
 * use. HasParentSegment rejects paths with a ".." segment so written or moved paths stay under
 * their base folder. SendAndMonitorStatus sends one message on a socket and reads replies until a
 * final status, an error or no reply.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using System.Text;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.CoreFoundation;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace quameVik.Device
{
	public partial class iPhoneDevice : DeviceFunction, IDevice
	{
		/// <summary>
		/// Returns a status code. It starts at 1, becomes -2 on cancel, -1 when a device write
		/// check fails, and 0 when opening or reading the package throws. A per-file exception is
		/// logged and skipped, and extraction moves on to the next entry.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private int CopyZipEntriesToDevice(IntPtr afcHandle, string packagePath, string targetPath, DataTransferEventHandler progressHandler, bool flag = false)
		{
			// Passed by ref to every CreateDir call, so all calls in one run share this list; it
			// is cleared once all entries are done.
			List<string> createdFolders = default(List<string>);
			DataTransferEventArgs transferArgs = default(DataTransferEventArgs);
			int result = default(int);
			ZipInputStream zipStream = default(ZipInputStream);
			double speedStartTime = default(double);
			int speed = default(int);
			long bytesSinceSpeedStart = default(long);
			double elapsedSeconds = default(double);
			TimeSpan elapsed = default(TimeSpan);
			bool cancelled = false;
			result = 1;
			transferArgs = new DataTransferEventArgs(targetPath, packagePath);
			createdFolders = new List<string>();
			zipStream = null;
			try
			{
				ZipEntry entry;
				byte[] tailBytes;
				byte[] buffer;
				DateTime lastNotifyTime;
				FileStream fileStream;
				string entryFilter;
				bool isEncrypted;
				Dictionary<long, string> entryMap;
				byte[] lengthBytes;
				int encryptionParameter;
				iPhoneFile deviceFile;
				long writtenSize;
				string devicePath;
				string entryName;
				string lowerName;
				int readCount;
				string parentPath;
				DateTime now;
				try
				{
					fileStream = (FileStream)OpenReadFile(packagePath);
					zipStream = new ZipInputStream(fileStream);
					isEncrypted = false;
					lastNotifyTime = DateTime.Now;
					// Every read asks for the full buffer length, so each chunk is at most
					// ReadBufferLimit + 1 bytes.
					buffer = new byte[checked(ReadBufferLimit + 1)];
					tailBytes = new byte[4];
					// Probes the last four bytes of the package as ASCII. If they equal a fixed
					// resource string, the integer at offset zero of the bytes read from eight
					// before the end is passed with Common.RgbKey to the zip stream, and
					// isEncrypted is set.
					SeekFileStream(fileStream, -4L, SeekOrigin.End);
					fileStream.Read(tailBytes, 0, tailBytes.Length);
					if (Operators.CompareString((string)GetEncodingString(Encoding.ASCII, tailBytes), ResourceStrings.StringTable.fPWJxQAdM(403490), false) == 0)
					{
						lengthBytes = new byte[5];
						SeekFileStream(fileStream, -8L, SeekOrigin.End);
						fileStream.Read(lengthBytes, 0, lengthBytes.Length);
						encryptionParameter = ReadInt32FromBytes(lengthBytes, 0);
						zipStream.UpdateParamters(encryptionParameter, Common.RgbKey);
						isEncrypted = true;
					}
					// Rewinds after the tail probe so the zip stream reads from the start of the
					// file. FileSize is the whole package length, which serves as the progress
					// total.
					fileStream.Seek(0L, SeekOrigin.Begin);
					transferArgs.FileSize = GetFileStreamLength(fileStream);
					// Trailing slashes are trimmed before a fixed suffix is added, so the relative
					// entry names can be appended directly.
					targetPath = (targetPath.TrimEnd(Conversions.ToChar("/")) + ResourceStrings.StringTable.fPWJxQAdM(403502));
					entryFilter = ResourceStrings.StringTable.fPWJxQAdM(403508);
					entryMap = new Dictionary<long, string>();
					do
					{
						entry = (ZipEntry)GetNextZipEntry(zipStream, true);
						if (entry != null)
						{
							entryName = entry.Name;
							lowerName = entryName.ToLower();
							// Keeps an entry only if its lowercased name equals the filter, ends
							// with it (alone or after a separator), starts with it plus a suffix,
							// or matches a formatted pattern. In a do-while, continue jumps to the
							// null test, so a skipped entry just moves on to the next.
							if (Operators.CompareString(lowerName, entryFilter, false) != 0 && !lowerName.EndsWith(entryFilter) && !lowerName.EndsWith(ResourceStrings.StringTable.fPWJxQAdM(403530) + entryFilter) && !lowerName.StartsWith(entryFilter + ResourceStrings.StringTable.fPWJxQAdM(403536)) && !MatchesText(lowerName, (string)FormatString(ResourceStrings.StringTable.fPWJxQAdM(403542), entryFilter)))
							{
								continue;
							}
							deviceFile = null;
							writtenSize = 0L;
							// A fixed prefix is stripped from the entry name; names with a ".."
							// segment are skipped so devicePath cannot climb out of targetPath.
							string relativeName = entry.Name.Replace(ResourceStrings.StringTable.fPWJxQAdM(403556), string.Empty);
							if (HasParentSegment(relativeName))
							{
								continue;
							}
							devicePath = targetPath + relativeName;
							if (IsZipEntryDirectory(entry))
							{
								CreateDir(devicePath, afcHandle, ref createdFolders);
							}
							else if (entry.IsFile)
							{
								try
								{
									// The first chunk is read before the device file opens, so
									// writtenSize starts at that count. The speed window is reset
									// for each file.
									readCount = zipStream.Read(buffer, 0, buffer.Length);
									speedStartTime = DateAndTime.Timer;
									bytesSinceSpeedStart = 0L;
									speed = 0;
									parentPath = (string)GetParentPath(devicePath);
									CreateDir(parentPath, afcHandle, ref createdFolders);
									writtenSize = readCount;
									deviceFile = iPhoneFile.OpenWrite(this, afcHandle, devicePath);
									while (readCount > 0)
									{
										if (progressHandler != null)
										{
											// Speed is the bytes counted in the window divided by
											// its seconds, updated once at least a second has
											// passed. For example, 3,000,000 bytes over 1.5 s
											// gives 2,000,000 bytes per second.
											bytesSinceSpeedStart = checked(bytesSinceSpeedStart + unchecked(buffer.Length));
											elapsedSeconds = DateAndTime.Timer - speedStartTime;
											if (elapsedSeconds >= 1.0)
											{
												speed = checked((int)Math.Round(bytesSinceSpeedStart / elapsedSeconds));
												speedStartTime = DateAndTime.Timer;
												bytesSinceSpeedStart = 0L;
											}
											transferArgs.Speed = speed;
											transferArgs.LastTransSize = readCount;
											// Transferred size is the zip stream position,
											// measured in package bytes, which matches FileSize.
											SetTransferredSize(transferArgs, zipStream.Position);
											now = DateTime.Now;
											elapsed = now.Subtract(lastNotifyTime);
											// The handler runs at most once every 500 ms, but
											// Cancel is checked on every chunk, including a cancel
											// left over from an earlier callback.
											if (elapsed.TotalMilliseconds > 500.0)
											{
												lastNotifyTime = DateTime.Now;
												progressHandler(transferArgs);
											}
											// A cancel closes the open file, deletes a device path
											// and returns -2. The cancelled flag also breaks the
											// outer entry loop below.
											if (transferArgs.Cancel)
											{
												deviceFile.Close();
												DeleteFile(afcHandle, targetPath);
												result = -2;
												cancelled = true;
												break;
											}
										}
										deviceFile.Write(buffer, 0, readCount);
										// Each time the running total lands exactly on a multiple
										// of 104857600 bytes (100 MiB), the device position must
										// have caught up. If writtenSize is 104857600 but Position
										// is 104800000, the file fails with -1.
										if (writtenSize % 104857600L == 0L && (deviceFile.Position == 0L || deviceFile.Position < writtenSize))
										{
											result = -1;
											throw new Exception(ResourceStrings.StringTable.fPWJxQAdM(403580));
										}
										readCount = zipStream.Read(buffer, 0, buffer.Length);
										writtenSize = checked(writtenSize + readCount);
									}
									if (!cancelled)
									{
										// After the last chunk, the total bytes read must equal
										// the device file position, or the file is treated as
										// failed.
										if (!transferArgs.Cancel && writtenSize != deviceFile.Position)
										{
											result = -1;
											throw new Exception(ResourceStrings.StringTable.fPWJxQAdM(403598));
										}
										deviceFile.Close();
									}
								}
								catch (Exception fileException)
								{
									// Logs the error with the package path and deletes the partly
									// written file. The result keeps any -1 set above, and the
									// entry loop goes on.
									ProjectData.SetProjectError(fileException);
									Exception error = fileException;
									PopInstallLog(error.Message + ResourceStrings.StringTable.fPWJxQAdM(403616) + packagePath);
									if (deviceFile != null)
									{
										deviceFile.Close();
										DeleteFile(afcHandle, devicePath);
									}
									ProjectData.ClearProjectError();
								}
								if (cancelled)
								{
									break;
								}
							}
							if (progressHandler != null)
							{
								// After each kept entry, success is reported as result != 0 and
								// throttled like the chunk updates.
								SetTransferSuccess(transferArgs, result != 0);
								SetTransferredSize(transferArgs, zipStream.Position);
								now = GetCurrentTime();
								elapsed = now.Subtract(lastNotifyTime);
								if (elapsed.TotalMilliseconds > 500.0)
								{
									lastNotifyTime = DateTime.Now;
									progressHandler(transferArgs);
								}
							}
						}
					}
					while (entry != null);
				}
				catch (Exception extractException)
				{
					// Failure to open or walk the package logs with the path and sets 0, which the
					// final report shows as failure.
					ProjectData.SetProjectError(extractException);
					Exception error = extractException;
					Common.Log((string)GetExceptionMessage(error) + ResourceStrings.StringTable.fPWJxQAdM(403622) + packagePath);
					result = 0;
					ProjectData.ClearProjectError();
				}
			}
			finally
			{
				if (zipStream != null)
				{
					zipStream.Close();
				}
			}
			// The final report is not throttled. It sets the transferred size to the total so
			// progress reads complete whatever the outcome.
			if (progressHandler != null)
			{
				transferArgs.Success = result != 0;
				SetTransferredSize(transferArgs, GetTransferFileSize(transferArgs));
				progressHandler(transferArgs);
			}
			ClearStringList(createdFolders);
			createdFolders = null;
			return result;
		}
		/// <summary>
		/// Buffers the rest of the current zip entry and parses it as an XML plist. If it is a
		/// dictionary holding a given key, it adds a value under a second resource key, removes
		/// one, and serialises it back to XML. Otherwise the original bytes are written unchanged.
		/// If Add meets an existing key, the catch swallows the exception and nothing is written.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RewritePropertyListEntry(IntPtr afcHandle, ZipInputStream zipStream, string devicePath)
		{
			byte[] plistData = default(byte[]);
			int readCount = default(int);
			List<byte> bytes = default(List<byte>);
			int index = default(int);
			Dictionary<object, object> plist = default(Dictionary<object, object>);
			IntPtr cfPlist = default(IntPtr);
			IntPtr cfData = default(IntPtr);
			int lastIndex = default(int);
			try
			{
				byte[] buffer = new byte[checked(ReadBufferLimit + 1)];
				bytes = new List<byte>();
				readCount = ReadZipInputStream(zipStream, buffer, 0, buffer.Length);
				while (readCount > 0)
				{
					lastIndex = checked(readCount - 1);
					for (index = 0; index <= lastIndex; index = checked(index + 1))
					{
						bytes.Add(buffer[index]);
					}
					readCount = ReadZipInputStream(zipStream, buffer, 0, buffer.Length);
				}
				plistData = null;
				object parsed = RuntimeHelpers.GetObjectValue(CoreFoundation.ManagedPropertyListFromXMLData(bytes.ToArray()));
				if (parsed is Dictionary<object, object>)
				{
					plist = (Dictionary<object, object>)parsed;
					if (plist.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(403628)))
					{
						plist.Add(ResourceStrings.StringTable.fPWJxQAdM(403644), RuntimeHelpers.GetObjectValue(plist[ResourceStrings.StringTable.fPWJxQAdM(403662)]));
						plist.Remove(ResourceStrings.StringTable.fPWJxQAdM(403678));
						cfPlist = CoreFoundation.CFTypeFromManagedType(plist);
						cfData = CoreFoundation.CFPropertyListCreateXMLData(CoreFoundation.kCFAllocatorDefault, cfPlist);
						plistData = CoreFoundation.ReadCFDataFromIntPtr(cfData);
						// Both CoreFoundation objects are released after their bytes have been
						// copied into a managed array.
						CoreFoundation.CFRelease(cfData);
						CoreFoundation.CFRelease(cfPlist);
					}
				}
				if (plistData == null)
				{
					plistData = bytes.ToArray();
				}
				iPhoneFile deviceFile = iPhoneFile.OpenWrite(this, afcHandle, devicePath);
				// Empty data still opens and closes the device file, which leaves it empty.
				if (plistData.Length > 0)
				{
					deviceFile.Write(plistData, 0, plistData.Length);
				}
				deviceFile.Close();
				ClearByteList(bytes);
				bytes = null;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception error = ex;
				ProjectData.ClearProjectError();
			}
		}
		/// <summary>
		/// Reads a manifest plist from sourceFolder and moves listed files or folders into
		/// targetFolder. It does nothing if the manifest is absent, unreadable, or lacks its items
		/// key.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void MoveAppFilesFromManifest(string targetFolder, string sourceFolder)
		{
			string manifestPath = default(string);
			object manifest = default(object);
			string manifestText = default(string);
			StreamReader reader = default(StreamReader);
			StreamWriter writer = default(StreamWriter);
			string targetName = default(string);
			Dictionary<object, object> item = default(Dictionary<object, object>);
			string sourcePath = default(string);
			int index = default(int);
			object[] items = default(object[]);
			manifestPath = (string)BuildPath(sourceFolder, ResourceStrings.StringTable.fPWJxQAdM(403694));
			if (!File.Exists(manifestPath))
			{
				return;
			}
			manifest = RuntimeHelpers.GetObjectValue(CoreFoundation.ReadPlist_managed(manifestPath));
			// When parsing fails, one resource string in the text is replaced by another. The text
			// is rewritten as UTF-8 only if not empty, then parsed once more.
			if (manifest == null)
			{
				manifestText = string.Empty;
				reader = new StreamReader(manifestPath);
				try
				{
					manifestText = ((string)ReadStreamToEnd(reader)).Replace(ResourceStrings.StringTable.fPWJxQAdM(403724), ResourceStrings.StringTable.fPWJxQAdM(403954));
				}
				finally
				{
					if (reader != null)
					{
						((IDisposable)reader).Dispose();
					}
				}
				if (manifestText.Length > 0)
				{
					writer = new StreamWriter(manifestPath, false, Encoding.UTF8);
					try
					{
						WriteStreamText(writer, manifestText);
					}
					finally
					{
						if (writer != null)
						{
							((IDisposable)writer).Dispose();
						}
					}
				}
				manifest = RuntimeHelpers.GetObjectValue(CoreFoundation.ReadPlist_managed(manifestPath));
			}
			if (manifest == null || !((Dictionary<object, object>)manifest).ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(404180)))
			{
				return;
			}
			// targetName is the lowercased last segment of targetFolder, used to match each item's
			// destination path.
			targetName = Path.GetFileName(targetFolder).ToLower();
			items = (object[])((Dictionary<object, object>)manifest)[ResourceStrings.StringTable.fPWJxQAdM(404218)];
			for (index = 0; index < items.Length; index = checked(index + 1))
			{
				item = (Dictionary<object, object>)items[index];
				try
				{
					string destinationPath = Conversions.ToString(item[ResourceStrings.StringTable.fPWJxQAdM(404256)]);
					// The relative part is whatever follows the first case-insensitive hit of
					// targetName. For "Payload/Foo.app/Bar" and "foo.app", InStr gives 9, 9 + 7 =
					// 16, and Mid from 16 yields "/Bar".
					if (MatchesText(destinationPath.ToLower(), targetName) && Operators.CompareString(Conversions.ToString(item[ResourceStrings.StringTable.fPWJxQAdM(404282)]).ToLower(), targetName, false) != 0)
					{
						string relativeDestination = Strings.Mid(destinationPath, checked(Strings.InStr(destinationPath, targetName, CompareMethod.Text) + Strings.Len(targetName))).Replace(ResourceStrings.StringTable.fPWJxQAdM(404298), ResourceStrings.StringTable.fPWJxQAdM(404304));
						string sourceName = Conversions.ToString(item[ResourceStrings.StringTable.fPWJxQAdM(404316)]);
						// Both parts are checked for ".." segments, so a move never leaves the two
						// folders.
						if (!HasParentSegment(relativeDestination) && !HasParentSegment(sourceName))
						{
							destinationPath = targetFolder + relativeDestination;
							sourcePath = sourceFolder + ResourceStrings.StringTable.fPWJxQAdM(404310) + sourceName;
							// Directories use Directory.Move and anything else uses File.Move; one
							// item failing is swallowed and the rest are still moved.
							if (Directory.Exists(sourcePath))
							{
								Directory.Move(sourcePath, destinationPath);
							}
							else
							{
								File.Move(sourcePath, destinationPath);
							}
						}
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					Exception error = ex;
					ProjectData.ClearProjectError();
				}
			}
		}
		/// <summary>
		/// Splits on both slash kinds and matches whole segments only, so "a/../b" is true and
		/// "a..b" is false.
		/// </summary>
		private static bool HasParentSegment(string relativePath)
		{
			foreach (string segment in relativePath.Split('/', '\\'))
			{
				if (segment == "..")
				{
					return true;
				}
			}
			return false;
		}
		/// <summary>
		/// Returns quietly if the extension test or the zip path check fails. A stale info file is
		/// deleted first so the later existence check only sees a fresh extraction.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void InstallApplicationPackage(string packagePath, string extractFolder, InstallApplicationEventHandler installHandler, DataTransferEventHandler progressHandler)
		{
			Dictionary<object, object> info = default(Dictionary<object, object>);
			string infoPath = default(string);
			IntPtr afcHandle = default(IntPtr);
			string appIdentifier = default(string);
			if (!EndsWithComparison(packagePath, ResourceStrings.StringTable.fPWJxQAdM(404332), StringComparison.OrdinalIgnoreCase))
			{
				return;
			}
			if (!ZipContainsPath(packagePath, ResourceStrings.StringTable.fPWJxQAdM(404344)))
			{
				return;
			}
			infoPath = (string)CombinePath(extractFolder, ResourceStrings.StringTable.fPWJxQAdM(404366));
			if (File.Exists(infoPath))
			{
				try
				{
					File.Delete(infoPath);
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					Exception error = ex;
					ProjectData.ClearProjectError();
				}
			}
			// Extracts only the named entry. On -1 the handler, if set, gets InstallFailed with
			// code -1061000.
			if (Utility.unzip(packagePath, extractFolder, new string[] { ResourceStrings.StringTable.fPWJxQAdM(404390) }, false, true) == -1)
			{
				if (installHandler == null)
				{
					return;
				}
				installHandler(this, new InstallApplicationEventArgs(InstallapplicationProgress.InstallFailed, -1061000L, ResourceStrings.StringTable.fPWJxQAdM(404424)));
				return;
			}
			if (!File.Exists(infoPath))
			{
				return;
			}
			info = (Dictionary<object, object>)CoreFoundation.ReadPlist_managed(infoPath);
			if (!info.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(404458)))
			{
				return;
			}
			appIdentifier = Conversions.ToString(info[ResourceStrings.StringTable.fPWJxQAdM(404498)]);
			// Opens a house-arrest AFC handle for the identifier, trying once more after three
			// seconds if the first attempt gives a zero handle.
			afcHandle = GetAfcByFileSharing(appIdentifier, HouseArrestType.Internal, flag: true);
			if (afcHandle == IntPtr.Zero)
			{
				Utility.WaitSeconds(3.0);
				afcHandle = GetAfcByFileSharing(appIdentifier, HouseArrestType.Internal, flag: true);
			}
			if (afcHandle != IntPtr.Zero)
			{
				// The copy's status code is ignored here; progress reaches the caller only through
				// progressHandler.
				CopyZipEntriesToDevice(afcHandle, packagePath, ResourceStrings.StringTable.fPWJxQAdM(404538), progressHandler, false);
			}
		}
		/// <summary>
		/// Returns the last parsed status. Each reply may carry a percent, a status or an error. A
		/// status that fails to parse keeps the previous value. The loop ends on a set cancel flag,
		/// a status equal to a fixed final string, an error, a null reply, or an exception, which
		/// is logged. Replies with neither status nor error are skipped.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private kApplicationStatus SendAndMonitorStatus(int socket, Dictionary<object, object> dictMsg, TalkingStatusEventHandler statusHandler, ref long errorCode, ref string errorMessage)
		{
			kApplicationStatus status = kApplicationStatus.None;
			try
			{
				if (send_message_managed(socket, dictMsg))
				{
					Dictionary<object, object> response = null;
					while (true)
					{
						response = (receive_message(socket) as Dictionary<object, object>);
						if (response != null)
						{
							int percent = 0;
							if (response.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(404544)))
							{
								percent = Convert.ToInt32(response[ResourceStrings.StringTable.fPWJxQAdM(404578)]);
							}
							if (response.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(404612)))
							{
								string statusText = response[ResourceStrings.StringTable.fPWJxQAdM(404628)].ToString();
								try
								{
									status = (kApplicationStatus)Conversions.ToInteger(Enum.Parse(Type.GetTypeFromHandle(TypeResolution.TypeResolver.dJCx5uKTx4emC(33555578)), statusText));
								}
								catch (Exception parseException)
								{
									ProjectData.SetProjectError(parseException);
									Exception error = parseException;
									ProjectData.ClearProjectError();
								}
								if (status == kApplicationStatus.Complete)
								{
									percent = 100;
								}
								if (statusHandler != null)
								{
									TalkingStatusEventArgs talkingStatusEventArgs = new TalkingStatusEventArgs(status, percent, string.Empty);
									// Cancel is checked after the handler runs, so a cancel set
									// inside the handler ends the wait.
									statusHandler(talkingStatusEventArgs);
									if (talkingStatusEventArgs.Cancel)
									{
										break;
									}
								}
								if (Operators.CompareString(statusText, ResourceStrings.StringTable.fPWJxQAdM(404644), TextCompare: false) != 0)
								{
									continue;
								}
								break;
							}
							if (response.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(404664)))
							{
								Common.LogException(CoreFoundation.CreatePlistString(response));
								errorMessage = response[ResourceStrings.StringTable.fPWJxQAdM(404678)].ToString();
								status = kApplicationStatus.Error;
								if (response.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(404692)))
								{
									// Conversion.Val reads the leading number and ignores trailing
									// text, so "42abc" gives 42, rounded to a long.
									errorCode = checked((long)Math.Round(Conversion.Val(RuntimeHelpers.GetObjectValue(response[ResourceStrings.StringTable.fPWJxQAdM(404718)]))));
								}
								if (statusHandler != null)
								{
									statusHandler(new TalkingStatusEventArgs(kApplicationStatus.Error, 0, errorMessage));
								}
								break;
							}
						}
						if (response == null)
						{
							break;
						}
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception error = ex;
				Common.LogException(error.ToString(), ResourceStrings.StringTable.fPWJxQAdM(404744));
				ProjectData.ClearProjectError();
			}
			return status;
		}
	}
}
