/*
 * Drives backup and restore exchanges with a device over a message-based service session.
 * StartBackup opens the session, reads the first message, exchanges versions and checks a device
 * flag, then hands the handle to RunBackupOperation. That method sends the request and loops on
 * incoming messages, sending each to a file, disk-space, listing or command handler by its leading
 * name string. The loop stops when a status or end message arrives or the device stays silent. The
 * shared progressArgs field is recreated at the start of each run, updated throughout and marked
 * Completed at the end whatever happened. The other helpers are standalone: a plist lookup in a
 * directory, a one-shot request/reply check, and writing an info plist built from device values
 * and files read from the device.
 */
using quameVik.CoreFoundation;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;

namespace quameVik.Device
{
	public partial class iPhoneDevice : DeviceFunction, IDevice
	{
		/// <summary>
		/// Sends the request as a two-element list (name, options dictionary), then runs the
		/// message loop; returns true only when a status message reports success. Every exit ends
		/// with Completed set and one last progress report, including exceptions, which are logged
		/// and not rethrown.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool RunBackupOperation(int handle, string backupPath, BackupType backupType, BackupRestoreHandler handler, string appPath, string mobileConfigPath, object dictOptions)
		{
			bool result = false;
			try
			{
				// progressArgs is a field, so each run replaces the previous run's progress
				// object; the handlers called below reach it through this instance.
				progressArgs = new BackupRestoreEventArgs();
				progressArgs.SetBackupType(backupType.ToString());
				Dictionary<object, object> dictionary = new Dictionary<object, object>();
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(416910), backupType.ToString());
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(416936), appPath);
				if (!string.IsNullOrEmpty(mobileConfigPath))
				{
					dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(416972), mobileConfigPath);
				}
				// Entries from dictOptions go into the same dictionary as the fixed entries, so a
				// key already present makes Add throw ArgumentException, and the catch ends the
				// run with false.
				if (dictOptions != null)
				{
					// dictOptions must enumerate KeyValuePair<object, object> items, as a
					// Dictionary<object, object> does; any other element type throws
					// InvalidCastException here.
					foreach (KeyValuePair<object, object> item in (IEnumerable)dictOptions)
					{
						dictionary.Add(RuntimeHelpers.GetObjectValue(item.Key), RuntimeHelpers.GetObjectValue(item.Value));
					}
				}
				List<object> list = new List<object>();
				list.Add(ResourceStrings.StringTable.fPWJxQAdM(417008));
				list.Add(dictionary);
				if (send_message_managed(handle, list))
				{
					// For Restore and Unback the total size is the summed length of the files
					// directly in backupPath, since Directory.GetFiles does not recurse; for
					// example, files of 100 and 250 bytes add 350. The checked addition throws on
					// overflow, which ends the run through the catch.
					if (backupType == BackupType.Restore || backupType == BackupType.Unback)
					{
						string[] files = Directory.GetFiles(backupPath);
						foreach (string path in files)
						{
							FileInfo fileInfo = new FileInfo(path);
							progressArgs.SetTotalSize(checked(progressArgs.GetTotalSize() + GetFileLength(fileInfo)));
						}
					}
					while (true)
					{
						// retries is reset for every message. Trace: a null receive is followed by
						// a 2-second wait, and the fifth consecutive null gives up, so about 10
						// seconds of silence ends the loop with result still false.
						int retries = 0;
						object message = RuntimeHelpers.GetObjectValue(receive_message(handle));
						while (message == null)
						{
							Utility.WaitSeconds(2.0);
							retries++;
							if (retries >= 5)
							{
								break;
							}
							message = RuntimeHelpers.GetObjectValue(receive_message(handle));
						}
						if (message == null)
						{
							break;
						}
						// Messages that are not arrays are skipped entirely, including the
						// progress update and the handler callback at the bottom of the loop.
						if (!(message is Array))
						{
							continue;
						}
						Array array = (Array)message;
						// An array whose first element is not a string skips the dispatch below
						// but still reaches the progress update and the handler callback.
						if (array.Length > 0
							&& LateIndexGetValue(array, new object[] { 0 }, null) != null
							&& NewLateBinding.LateIndexGet(array, new object[] { 0 }, null) is string)
						{
							// Progress comes from element 2 when it is a double, else from element
							// 3. It is applied only when larger than the current device progress,
							// so progress never goes backward: at 40, a report of 35 is ignored
							// and 55 is applied. If neither element is a double, totalSize stays 0
							// and nothing changes.
							if (GetArrayLength(array) >= 4)
							{
								double totalSize = 0.0;
								if (LateIndexGetValue(array, new object[] { 2 }, null) != null
									&& LateIndexGetValue(array, new object[] { 2 }, null) is double)
								{
									totalSize = ConvertToDouble(NewLateBinding.LateIndexGet(array, new object[] { 2 }, null));
								}
								else if (NewLateBinding.LateIndexGet(array, new object[] { 3 }, null) != null
									&& NewLateBinding.LateIndexGet(array, new object[] { 3 }, null) is double)
								{
									totalSize = Conversions.ToDouble(LateIndexGetValue(array, new object[] { 3 }, null));
								}
								if (totalSize > progressArgs.GetDeviceProgress())
								{
									SetEventProgress(progressArgs, totalSize);
								}
							}
							// The name is matched case-sensitively (the false argument) against
							// the known message names; a name matching none of them falls through
							// with no action.
							string messageName = Conversions.ToString(LateIndexGetValue(array, new object[] { 0 }, null));
							if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417058), false) == 0)
							{
								BackupDeviceWithHandler(this, backupType, handle, backupPath, array, handler);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417106), false) == 0)
							{
								CopyBackupFile(backupType, handle, backupPath, array, handler);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417150), false) == 0)
							{
								CheckFreeDiskSpace(handle, backupPath);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417204), false) == 0)
							{
								SendDirectoryListing(handle, backupPath, array);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417250), false) == 0)
							{
								BackupDevice(this, backupType, handle, backupPath, array);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417302), false) == 0
								|| Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417342), false) == 0)
							{
								SendDeviceCommand(this, handle, backupPath, array);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417382), false) == 0
								|| Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417426), false) == 0)
							{
								ResolveBackupPath(handle, backupPath, array);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417470), false) == 0)
							{
								ReceiveDeviceCommand(this, handle, backupPath, array);
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417508), false) == 0)
							{
								// A malformed status message leaves the loop with result false;
								// that is a message with no second element or one that is not a
								// dictionary.
								if (GetArrayLength(array) <= 1)
								{
									break;
								}
								if (!(NewLateBinding.LateIndexGet(array, new object[] { 1 }, null) is Dictionary<object, object>))
								{
									break;
								}
								Dictionary<object, object> status = (Dictionary<object, object>)NewLateBinding.LateIndexGet(array, new object[] { 1 }, null);
								// Success requires the status dictionary to hold the checked key
								// and the looked-up entry to equal 0. Anything else turns the
								// dictionary into a string, which is stored in ErrorMsg and
								// logged.
								if (status.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(417558))
									&& CompareObjectsEqual(status[ResourceStrings.StringTable.fPWJxQAdM(417580)], 0, false))
								{
									result = true;
								}
								else
								{
									string errorMessage = (string)CreatePlistStringValue(status);
									progressArgs.ErrorMsg = errorMessage;
									quameVik.CoreFoundation.Common.LogException(errorMessage);
									result = false;
								}
								break;
							}
							else if (Operators.CompareString(messageName, ResourceStrings.StringTable.fPWJxQAdM(417602), false) == 0)
							{
								// This name ends the loop without setting result, so the method
								// returns false.
								break;
							}
						}
						// For types other than Restore and Unback, the total follows the device
						// progress, so total and progress are equal after each message. Restore
						// and Unback keep the total computed from the file sizes.
						switch (backupType)
						{
							case BackupType.Restore:
								break;
							case BackupType.Unback:
								break;
							default:
								SetEventTotal(progressArgs, progressArgs.GetDeviceProgress());
								progressArgs.Progress = progressArgs.GetDeviceProgress();
								break;
						}
						// The handler is called and pending window events are processed after
						// every array message, so the caller sees progress during the long-running
						// loop.
						CallRegisterBackupRestoreHandler(this, handler);
						ProcessWindowsEvents();
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				quameVik.CoreFoundation.Common.LogException(ex.ToString(), ResourceStrings.StringTable.fPWJxQAdM(417644));
				ProjectData.ClearProjectError();
			}
			// Reached after a normal exit and after a logged exception alike.
			progressArgs.Completed = true;
			ReportBackupRestoreProgress(handler);
			return result;
		}

		/// <summary>
		/// Returns true only when the plist file under directory exists, parses to a dictionary,
		/// contains one particular key and has value among any of its values, not necessarily under
		/// that key. A missing file returns false without a read; a non-dictionary result throws,
		/// is logged and returns false.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool PlistContainsValue(string directory, string value)
		{
			bool result = false;
			try
			{
				string text = (string)CombinePath(directory, ResourceStrings.StringTable.fPWJxQAdM(417688));
				if (!File.Exists(text))
				{
					return result;
				}
				Dictionary<object, object> dictionary = (Dictionary<object, object>)CoreFoundation.ReadPlist_managed(text);
				if (dictionary != null
					&& dictionary.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(417716))
					&& dictionary.ContainsValue(value))
				{
					result = true;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				quameVik.CoreFoundation.Common.LogException(ex2.ToString(), ResourceStrings.StringTable.fPWJxQAdM(417746));
				ProjectData.ClearProjectError();
			}
			return result;
		}

		/// <summary>
		/// Sends a request holding the version list {2.0, 2.1} and one more entry, then reads
		/// exactly one reply. Returns true only when element 1 of the reply is a dictionary whose
		/// checked entry equals 0. A failed send or null reply gives false; a reply without a
		/// dictionary at index 1 throws, is logged and gives false.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool SendBackupRequest(int handle)
		{
			bool result = false;
			try
			{
				Dictionary<object, object> dictionary = new Dictionary<object, object>();
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(417812), new object[2] { 2.0, 2.1 });
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(417866), ResourceStrings.StringTable.fPWJxQAdM(417892));
				List<object> list = new List<object>();
				list.Add(ResourceStrings.StringTable.fPWJxQAdM(417906));
				list.Add(dictionary);
				object response = null;
				if (CallSendMessageManaged(this, handle, list))
				{
					response = RuntimeHelpers.GetObjectValue(receive_message(handle));
				}
				if (response != null)
				{
					Dictionary<object, object> reply = (Dictionary<object, object>)LateIndexGetValue(response, new object[] { 1 }, null);
					if (reply.ContainsKey(ResourceStrings.StringTable.fPWJxQAdM(417956))
						&& Operators.ConditionalCompareObjectEqual(reply[ResourceStrings.StringTable.fPWJxQAdM(417978)], 0, false))
					{
						result = true;
					}
					dictionary.Clear();
					list.Clear();
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				quameVik.CoreFoundation.Common.LogException(ex2.ToString(), ResourceStrings.StringTable.fPWJxQAdM(418000));
				ProjectData.ClearProjectError();
			}
			return result;
		}

		/// <summary>
		/// Each step must succeed in order: opening the service, receiving the first message, the
		/// version exchange with 0, and the device flag check. A null or false at any step stops
		/// before RunBackupOperation, and the method returns false.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool StartBackup(BackupType backupType, string backupPath, BackupRestoreHandler handler, string appPath, string mobileConfigPath = "", object dictOptions = null)
		{
			bool result = false;
			try
			{
				int handle = 0;
				object response = null;
				if (StartSessionService(ResourceStrings.StringTable.fPWJxQAdM(418060), ref handle, false))
				{
					try
					{
						response = RuntimeHelpers.GetObjectValue(receive_message(handle));
						if (response != null)
						{
							response = RuntimeHelpers.GetObjectValue(ExchangeVersion(handle, 0));
							if (response != null)
							{
								if (CheckDeviceFlag(this, handle))
								{
									result = RunBackupOperation(handle, backupPath, backupType, handler, appPath, mobileConfigPath, RuntimeHelpers.GetObjectValue(dictOptions));
								}
							}
						}
					}
					finally
					{
						// The handle is released once the service was opened, whatever the
						// later steps did.
						dim(ref handle);
					}
				}
			}
			catch (Exception ex)
			{
				// Exceptions here are logged and the method returns false.
				ProjectData.SetProjectError(ex);
				quameVik.CoreFoundation.Common.LogException(ex.ToString());
				ProjectData.ClearProjectError();
			}
			return result;
		}

		/// <summary>
		/// Any existing file is deleted first, so if building or writing fails afterwards, no
		/// earlier file remains at infoPlistPath. The result is WritePlistFile's return value;
		/// exceptions are logged and give false.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool WriteBackupInfoPlist(string infoPlistPath)
		{
			bool result = false;
			try
			{
				if (File.Exists(infoPlistPath))
				{
					File.Delete(infoPlistPath);
				}
				object phoneValue = null;
				Dictionary<object, object> dictionary = new Dictionary<object, object>();
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418110), RuntimeHelpers.GetObjectValue(GetDeviceValue(DeviceInfoKey.BuildVersion)));
				// ProductType is stored under two different keys.
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418140), ProductType);
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418166), ProductType);
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418194), Guid.NewGuid().ToString(ResourceStrings.StringTable.fPWJxQAdM(418206)));
				// The ICCID entry is added only when ICCID is non-empty; the phone number is added
				// only when the value is non-null and its string is non-empty.
				if (!string.IsNullOrEmpty(ICCID))
				{
					dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418212), GetIccidValue(this));
				}
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418226), RuntimeHelpers.GetObjectValue(GetDeviceValue(DeviceInfoKey.InternationalMobileEquipmentIdentity)));
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418238), GetCurrentTime());
				phoneValue = RuntimeHelpers.GetObjectValue(GetDeviceValue(DeviceInfoKey.PhoneNumber));
				if (phoneValue != null && phoneValue.ToString().Length > 0)
				{
					dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418274), phoneValue.ToString());
				}
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418302), ProductName);
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418330), BackupPassword);
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418364), EncryptionSalt);
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418394), SystemVersion);
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418432), ResourceStrings.StringTable.fPWJxQAdM(418458));
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418474), RuntimeHelpers.GetObjectValue(GetDeviceValue(DeviceInfoKey.UniqueDeviceID)));
				string devicePath = ResourceStrings.StringTable.fPWJxQAdM(418512);
				// The file read from the device is embedded as raw bytes; when the read returns
				// null, the entry is left out.
				MemoryStream deviceStream = ReadFileFromPhone(DeviceHandle, devicePath, (DataTransferEventHandler)null);
				if (deviceStream != null)
				{
					dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418564), deviceStream.ToArray());
					CloseStream(deviceStream);
					deviceStream.Dispose();
				}
				deviceStream = null;
				Dictionary<object, object> files = new Dictionary<object, object>();
				string[] fileNames = new string[10]
				{
					ResourceStrings.StringTable.fPWJxQAdM(418594),
					ResourceStrings.StringTable.fPWJxQAdM(418634),
					ResourceStrings.StringTable.fPWJxQAdM(418662),
					ResourceStrings.StringTable.fPWJxQAdM(418690),
					ResourceStrings.StringTable.fPWJxQAdM(418730),
					ResourceStrings.StringTable.fPWJxQAdM(418766),
					ResourceStrings.StringTable.fPWJxQAdM(418804),
					ResourceStrings.StringTable.fPWJxQAdM(418840),
					ResourceStrings.StringTable.fPWJxQAdM(418884),
					ResourceStrings.StringTable.fPWJxQAdM(418910)
				};
				// Each of the ten names is read from under a fixed directory prefix and stored
				// under its bare name. Unreadable files are skipped, so the nested dictionary
				// holds between 0 and 10 entries.
				foreach (string fileName in fileNames)
				{
					string filePath = ResourceStrings.StringTable.fPWJxQAdM(418948) + fileName;
					MemoryStream fileStream = ReadFileFromPhone(DeviceHandle, filePath, (DataTransferEventHandler)null);
					if (fileStream != null)
					{
						files.Add(fileName, fileStream.ToArray());
						fileStream.Close();
						DisposeStream(fileStream);
					}
				}
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(418998), files);
				// This extra device value is added only when it is non-null.
				phoneValue = RuntimeHelpers.GetObjectValue(GetDeviceValue(ResourceStrings.StringTable.fPWJxQAdM(419026), (string)null));
				if (phoneValue != null)
				{
					dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(419062), RuntimeHelpers.GetObjectValue(phoneValue));
				}
				dictionary.Add(ResourceStrings.StringTable.fPWJxQAdM(419096), FormatVersion(GetItunesVersion(), 4));
				result = WritePlistFile(dictionary, infoPlistPath);
				files.Clear();
				dictionary.Clear();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				quameVik.CoreFoundation.Common.LogException(ex.ToString(), ResourceStrings.StringTable.fPWJxQAdM(419128));
				ProjectData.ClearProjectError();
			}
			return result;
		}
	}
}
