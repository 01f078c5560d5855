/*
 * Installs an app package on a connected iOS device and prepares its files for the device's
 * PublicStaging area. InstallApplicationPackage drives the main path. SendApplicationFile hands
 * the package path to the native AMDeviceSecureTransferPath call, with OnTransferProgress as its
 * callback. It then checks over AFC that the staged folder exists, and if it does, the install is
 * completed through ATHostSendAssetCompleted. Alongside this, UnzipApplicationPackage and
 * ReadPlistFileList extract the metadata and icon files, TransferPackageContents pushes them to
 * /PublicStaging/<Identifier>, and CopyPackagesToPhone copies a shared cache file.
 * OnTransferProgress reads the shared LastProgressTime and TransferInfoByPath state. Errors are
 * caught and become false or empty results, plus InstallFailed events.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using ICSharpCode.SharpZipLib.GZip;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.CoreFoundation;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace quameVik.Device
{
	/// <summary>
	/// 苹果设备
	/// </summary>
	public partial class iPhoneDevice : DeviceFunction, IDevice
	{
		#region 解析图标文件列表
		/// <summary>
		/// Returns the icon file names listed in the given plist, or an empty list when the plist
		/// does not parse to anything. A failure partway through keeps the names already added.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private List<string> ReadPlistFileList(string DescriptionsFile)
		{
			// 以ipa保存的图标名
			List<string> lhicon = new List<string>();
			// This cast is outside the try block. A root that parses to something other than a
			// dictionary throws InvalidCastException to the caller, where
			// UnzipApplicationPackage's own catch turns it into a failed unzip.
			Dictionary<object, object> dictionary = (Dictionary<object, object>)CoreFoundation.ManagedPropertyListFromXMLData(DescriptionsFile);
			if (dictionary == null)
			{
				return lhicon;
			}
			object[] array;
			object[] array2;
			try
			{
				// The keys are tried in priority order, and only the first one present is used.
				// For example, when both CFBundleIcons and CFBundleIconFiles exist, only
				// CFBundleIcons is read: the icon files of its primary icon.
				if (dictionary.ContainsKey("CFBundleIcons"))
				{
					// Both keys are indexed directly, so a CFBundleIcons entry without
					// CFBundlePrimaryIcon throws KeyNotFoundException. The outer catch swallows it
					// and the result is empty, because the later else-if branches are never tried.
					Dictionary<object, object> primaryIcon = (Dictionary<object, object>)((Dictionary<object, object>)dictionary["CFBundleIcons"])["CFBundlePrimaryIcon"];
					foreach (object obj in (object[])primaryIcon["CFBundleIconFiles"])
					{
						lhicon.Add(Conversions.ToString(obj));
					}
				}
				else if (dictionary.ContainsKey("CFBundleIconFiles"))
				{
					array = (object[])dictionary["CFBundleIconFiles"];
					foreach (object obj in array)
					{
						lhicon.Add(Conversions.ToString(obj));
					}
				}
				else if (dictionary.ContainsKey("CFBundleIcons~ipad"))
				{
					try
					{
						// Unlike the branches above, this one checks each nested key before
						// reading it, so a missing key just yields no names instead of an
						// exception.
						Dictionary<object, object> obj2 = (Dictionary<object, object>)dictionary["CFBundleIcons~ipad"];
						if (obj2.ContainsKey("CFBundlePrimaryIcon"))
						{
							Dictionary<object, object> dic_temp = (Dictionary<object, object>)obj2["CFBundlePrimaryIcon"];
							if (dic_temp.ContainsKey("CFBundleIconFiles"))
							{
								array2 = (object[])dic_temp["CFBundleIconFiles"];
								foreach (object obj3 in array2)
								{
									lhicon.Add(Conversions.ToString(obj3));
								}
							}
						}
					}
					catch (Exception ex2)
					{
						ProjectData.SetProjectError(ex2);
						ProjectData.ClearProjectError();
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex3 = ex;
				ProjectData.ClearProjectError();
			}
			return lhicon;
		}

		#endregion

		#region 解压缩ipa文件
		/// <summary>
		/// 解压缩ipa文件
		/// </summary>
		/// <param name="ipaPath"></param>
		/// <param name="tmpPath"></param>
		/// <param name="InstallEventHandlerRyc"></param>
		/// <returns></returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private List<string> UnzipApplicationPackage(ref string ipaPath, ref string tmpPath, InstallApplicationEventHandler InstallEventHandlerRyc)
		{
			// list is the result: local paths of extracted files for the caller to push. On any
			// failure it is cleared, so callers only need to test for an empty list. text holds
			// the metadata plist path and text6 the extracted .app folder.
			List<string> list = new List<string>();
			List<string> list2 = new List<string>();
			bool flag = true;
			string text6;
			string text = text6 = string.Empty;
			if (InstallEventHandlerRyc != null)
			{
				InstallEventHandlerRyc(this, new InstallApplicationEventArgs(ipaPath, InstallapplicationProgress.OnUnzip));
			}
			try
			{
				// The first pass extracts only these top-level entries. The icon files are
				// extracted in a second pass, once the metadata has named them.
				Dictionary<string, bool> parsArray2 = new Dictionary<string, bool>
				{
					{ "iTunesArtwork", true },
					{ "iTunesArtwork@2x", false },
					{ "iTunesMetadata.plist", false }
				};
				// 解压到指定位置
				int num = Utility.unzip(ipaPath, tmpPath, parsArray2, list2, true, true, true, null);
				// A count of zero or less counts as failure, so an ipa that has none of these
				// entries fails here.
				if (num <= 0)
				{
					if (InstallEventHandlerRyc != null)
					{
						InstallEventHandlerRyc(this, new InstallApplicationEventArgs(ipaPath, InstallapplicationProgress.InstallFailed, -1061000L, "文件解压失败"));
					}
					flag = false;
				}
				else
				{
					// 获取解压目录/*.app
					string[] directories = Directory.GetDirectories(Path.Combine(tmpPath, "Payload"), "*.app", SearchOption.TopDirectoryOnly);
					if (directories == null || directories.Length == 0)
					{
						flag = false;
					}
					else
					{
						// 获取*.app文件名
						string fileName = Path.GetFileName(directories[0]);
						text6 = Path.Combine(tmpPath, "Payload", fileName);
						text = Path.Combine(tmpPath, "iTunesMetadata.plist");
						// These three paths are added whether or not the files were actually
						// extracted. TransferPackageContents skips any path that does not exist.
						list.Add(text);
						list.Add(Path.Combine(tmpPath, "iTunesArtwork"));
						list.Add(Path.Combine(tmpPath, "iTunesArtwork@2x"));
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				flag = false;
				ProjectData.ClearProjectError();
			}
			if (flag)
			{
				try
				{
					if (!File.Exists(text))
					{
						if (InstallEventHandlerRyc != null)
						{
							InstallEventHandlerRyc(this, new InstallApplicationEventArgs(ipaPath, InstallapplicationProgress.InstallFailed, -1061000L, "获取解压文件iTunesMetadata.plist失败"));
						}
						flag = false;
					}
					else
					{
						Dictionary<string, bool> parsArray = new Dictionary<string, bool>();
						// Icon names are read from iTunesMetadata.plist. If that plist has none of
						// the icon keys, the list is empty and the whole unzip is reported as
						// failed.
						List<string> list3 = this.ReadPlistFileList(text);
						if (list3 == null || list3.Count == 0)
						{
							if (InstallEventHandlerRyc != null)
							{
								InstallEventHandlerRyc(this, new InstallApplicationEventArgs(ipaPath, InstallapplicationProgress.InstallFailed, -1061000L, "解析iTunesMetadata.plist失败"));
							}
							flag = false;
						}
						else
						{
							foreach (string text2 in list3)
							{
								list.Add(Path.Combine(text6, text2));
								// Keys are zip entry names with forward slashes. For example, a
								// bundle folder Foo.app and icon Icon.png give
								// "Payload/Foo.app/Icon.png". A repeated icon name makes Add
								// throw, and the catch below turns that into a failure.
								parsArray.Add("Payload/" + Path.GetFileName(text6) + "/" + text2, true);
							}
							if (Utility.unzip(ipaPath, tmpPath, parsArray, list2, true, true, true, null) <= 0)
							{
								if (InstallEventHandlerRyc != null)
								{
									InstallEventHandlerRyc(this, new InstallApplicationEventArgs(ipaPath, InstallapplicationProgress.InstallFailed, -1061000L, "图标文件解压失败"));
								}
								flag = false;
							}
						}
					}
				}
				catch (Exception ex3)
				{
					ProjectData.SetProjectError(ex3);
					Exception ex4 = ex3;
					flag = false;
					ProjectData.ClearProjectError();
				}
			}
			if (!flag)
			{
				list.Clear();
			}
			return list;
		}
		#endregion

		#region 拷贝到手机临时目录
		/// <summary>
		/// 拷贝到手机临时目录
		/// </summary>
		/// <param name="lstPackages"></param>
		/// <param name="InstallEventHandlerRyc"></param>
		/// <returns></returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool CopyPackagesToPhone(List<PackageInfo> lstPackages, InstallApplicationEventHandler InstallEventHandlerRyc)
		{
			// Looks up one local cache file for the whole batch of packages and copies it over AFC
			// to Staging.sqlite in a fixed device folder. Returns false, and raises a failure
			// event for every package, if the file is missing, the copy fails or an exception
			// occurs.
			bool flag = true;
			try
			{
				string path_temp = this.GetCacheInfoByName(lstPackages, Folder.PublicStaging, false);
				// 文件不存在
				if (!File.Exists(path_temp))
				{
					if (InstallEventHandlerRyc != null)
					{
						foreach (PackageInfo packageInfo in lstPackages)
						{
							InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfo.PackagePath, InstallapplicationProgress.InstallFailed, -1061000L, "缓存文件不存在"));
						}
					}
					flag = false;
				}
				else
				{
					// 缓存文件存放目录
					string LocalPath_Str = "/com.apple.itunes.lockdown.ryc/";
					string HostPath_Str = LocalPath_Str + "Staging.sqlite";
					// The destination folder is checked before copying, and CheckFolderByAFC is
					// called only when ExistsByAFC reports it missing.
					if (!ExistsByAFC(LocalPath_Str))
					{
						CheckFolderByAFC(LocalPath_Str);
					}
					// 拷贝到手机上
					flag = this.CopyToPhoneByAFC(path_temp, HostPath_Str, null);
					// All packages share the one cache file, so a single failed copy is reported
					// against each package in the batch.
					if (!flag && InstallEventHandlerRyc != null)
					{
						foreach (PackageInfo packageInfo2 in lstPackages)
						{
							InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfo2.PackagePath, InstallapplicationProgress.InstallFailed, -1061000L, "复制文件文手机失败"));
						}
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				flag = false;
				ProjectData.ClearProjectError();
			}
			return flag;
		}
		#endregion

		#region 解压并推送文件到手机
		/// <summary>
		/// 解压应用包并把文件推送到手机
		/// </summary>
		/// <param name="packageInfoRyc"></param>
		/// <param name="InstallEventHandlerRyc"></param>
		/// <param name="DataTransferEventHandlerRyc"></param>
		/// <returns></returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool TransferPackageContents(PackageInfo packageInfoRyc, InstallApplicationEventHandler InstallEventHandlerRyc, DataTransferEventHandler DataTransferEventHandlerRyc)
		{
			// Extracts the package locally, then pushes each extracted file that exists into
			// /PublicStaging/<Identifier> on the device. It keeps going after a failed copy, so
			// several failure events can be raised, and the result is false if any copy failed or
			// an exception occurred.
			bool flag = true;
			// 手机上的目标目录
			string toDirectory = string.Concat("/PublicStaging/", packageInfoRyc.Identifier);
			Dictionary<string, string> filesToCopy = new Dictionary<string, string>();
			// 本地解压目录
			string tmpPath = string.Concat(GetPublicStagingFolder(), Path.GetFileName(packageInfoRyc.PackagePath));
			string packagePath = packageInfoRyc.PackagePath;
			// A property cannot be passed by ref, so the path goes through a local and is written
			// back, keeping any change the callee makes.
			List<string> files = this.UnzipApplicationPackage(ref packagePath, ref tmpPath, InstallEventHandlerRyc);
			packageInfoRyc.PackagePath = packagePath;
			if (files == null || files.Count == 0)
			{
				return false;
			}
			foreach (string file in files)
			{
				filesToCopy.Add(file, toDirectory);
			}
			try
			{
				if (InstallEventHandlerRyc != null)
				{
					InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.OnTransfer));
				}
				if (!ExistsByAFC(toDirectory))
				{
					CheckFolderByAFC(toDirectory);
				}
				string fileName = string.Empty;
				string targetPath = string.Empty;
				foreach (string localPath in filesToCopy.Keys)
				{
					if (!File.Exists(localPath))
					{
						continue;
					}
					fileName = Path.GetFileName(localPath);
					// Only the file name is kept, so icons from inside the .app folder land flat
					// beside iTunesMetadata.plist in the target directory.
					targetPath = string.Concat(filesToCopy[localPath], "/", fileName);
					bool copied = CopyToPhoneByAFC(localPath, targetPath, null);
					if (!copied)
					{
						if (InstallEventHandlerRyc != null)
						{
							InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.InstallFailed, -1061000L, "推送文件到手机失败"));
						}
						flag = false;
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				flag = false;
				ProjectData.ClearProjectError();
			}
			return flag;
		}
		#endregion

		#region 开始推送资源到手机
		/// <summary>
		/// 开始推送资源到手机
		/// </summary>
		/// <param name="packageInfoRyc"></param>
		/// <param name="InstallEventHandlerRyc"></param>
		/// <returns></returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool SendApplicationFile(PackageInfo packageInfoRyc, InstallApplicationEventHandler InstallEventHandlerRyc)
		{
			// Success does not come from the native return code. It is decided only by the AFC
			// existence check at the end, so exceptions in the transfer are swallowed and the
			// directory check gives the answer.
			bool flag = false;
			try
			{
				if (InstallEventHandlerRyc != null)
				{
					InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.OnTransfer));
				}
				ATHostConnectionSendFileProgress(packageInfoRyc.Identifier, AssetType.Application, Conversions.ToDouble("0"), Conversions.ToDouble("0"));
				// 转换解压目录
				IntPtr itemptr = GetPathPointer(packageInfoRyc.PackagePath);
				Dictionary<object, object> ControlInformation = new Dictionary<object, object>();
				ControlInformation.Add("CopyContents", false);
				// 控制信息
				IntPtr intPtr2 = CoreFoundation.CFTypeFromManagedType(ControlInformation);
				// 发送状态回调函数
				iPhoneDevice.NativeCallbackHandler glaptd = new iPhoneDevice.NativeCallbackHandler(this.OnTransferProgress);
				// A function pointer taken from a delegate is valid only while that delegate stays
				// alive. GC.KeepAlive below keeps glaptd reachable until the native call has
				// returned.
				IntPtr ptr_temp = Marshal.GetFunctionPointerForDelegate(glaptd);
				try
				{
					// The transfer is attempted only when CallSendPowerAssertion returns true. If
					// it returns false, nothing is sent and the directory check below decides the
					// result.
					if (CallSendPowerAssertion(this, true))
					{
						int num = DeviceInterop.MobileDeviceNative.AMDeviceSecureTransferPath(this.DeviceHandle, this.ConnectionHandle, itemptr, intPtr2, ptr_temp, 0);
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					Exception ex2 = ex;
					ProjectData.ClearProjectError();
				}
				GC.KeepAlive(glaptd);
				ATHostConnectionSendFileProgress(packageInfoRyc.Identifier, AssetType.Application, Conversions.ToDouble("0"), Conversions.ToDouble("1"));
			}
			catch (Exception ex3)
			{
				ProjectData.SetProjectError(ex3);
				Exception ex4 = ex3;
				ProjectData.ClearProjectError();
			}
			// 传送文件目标目录
			string toDirectory = string.Concat("/PublicStaging/", Path.GetFileName(packageInfoRyc.PackagePath));
			flag = ExistsByAFC(toDirectory);
			return flag;
		}
		#endregion

		#region 进程回调
		/// <summary>
		/// 进程回调
		/// </summary>
		/// <param name="args"></param>
		/// <param name="context"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnTransferProgress(IntPtr args, IntPtr context)
		{
			// Native progress callback. It handles at most one message per 500 ms and reports only
			// "Copying" status for a local file registered in TransferInfoByPath. It raises that
			// file's handler only when the byte count has changed. Exceptions are swallowed
			// because the call comes from native code.
			DataTransferEventArgs DataTransferEventArgsRyc = null;
			if (args == IntPtr.Zero)
			{
				return;
			}
			DateTime dt_temp = DateTime.Now;
			TimeSpan span = dt_temp.Subtract(this.LastProgressTime);
			// The timestamp is updated before the message is parsed, so a message that is later
			// ignored still uses up the window. For example, with the last stamp at 0 ms, a call
			// at 300 ms returns here and a call at 600 ms goes on.
			if (span.TotalMilliseconds <= 500d)
			{
				return;
			}
			this.LastProgressTime = Microsoft.VisualBasic.DateAndTime.Now;
			try
			{
				object obj = ConvertPlistObject(CoreFoundation.ManagedTypeFromCFType(ref args));
				if (obj == null)
				{
					return;
				}
				Type type = obj.GetType();
				if (type != typeof(Dictionary<object, object>))
				{
					return;
				}
				Dictionary<object, object> dictionary = (Dictionary<object, object>)obj;
				if (!dictionary.ContainsKey("Status"))
				{
					return;
				}
				string Text = dictionary["Status"].ToString();
				// Case-sensitive: ignoreCase is false, so "copying" in lower case is ignored.
				if (string.Compare(Text, "Copying", false) != 0)
				{
					return;
				}
				// 当前传送的本地文件
				string FilePathStr = string.Empty;
				if (dictionary.ContainsKey("Path"))
				{
					FilePathStr = Conversions.ToString(dictionary["Path"]);
				}
				if (!File.Exists(FilePathStr))
				{
					return;
				}
				DataTransferEventHandler transferHandler = null;
				long lastBytes = 0L;
				long currentBytes = 0L;
				Dictionary<string, object> transferInfo = null;
				// TransferInfoByPath is looked up with the lower-cased path, so its keys must be
				// stored lower-cased to match.
				if (this.TransferInfoByPath.ContainsKey(FilePathStr.ToLower()))
				{
					transferInfo = this.TransferInfoByPath[FilePathStr.ToLower()];
					if (transferInfo == null)
					{
						return;
					}
					if (transferInfo.ContainsKey("TRANSFER_HANDLER_KEY"))
					{
						transferHandler = (DataTransferEventHandler)transferInfo["TRANSFER_HANDLER_KEY"];
					}
					if (transferInfo.ContainsKey("LAST_BYTES_KEY"))
					{
						lastBytes = ConvertToLong(transferInfo["LAST_BYTES_KEY"]);
					}
				}
				if (transferHandler == null)
				{
					return;
				}
				DataTransferEventArgsRyc = new DataTransferEventArgs("", FilePathStr);
				if (dictionary.ContainsKey("TotalBytes"))
				{
					DataTransferEventArgsRyc.FileSize = ConvertToLong(dictionary["TotalBytes"]);
				}
				if (dictionary.ContainsKey("Bytes"))
				{
					DataTransferEventArgsRyc.TransSize = ConvertToLong(dictionary["Bytes"]);
				}
				// If Bytes is absent, currentBytes stays 0. With lastBytes also 0, nothing is
				// reported.
				if (dictionary.ContainsKey("Bytes"))
				{
					currentBytes = Conversions.ToLong(dictionary["Bytes"]);
				}
				// 已传送大小没有变化则不通知
				if (lastBytes == currentBytes)
				{
					return;
				}
				transferHandler(DataTransferEventArgsRyc);
				// The stored count is updated only when the key already exists. For example, with
				// LAST_BYTES_KEY at 1000, Bytes 1000 is skipped, while Bytes 4096 raises the event
				// and stores 4096.
				if (transferInfo != null && transferInfo.ContainsKey("LAST_BYTES_KEY"))
				{
					transferInfo["LAST_BYTES_KEY"] = currentBytes;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				ProjectData.ClearProjectError();
			}
		}
		#endregion

		#region 安装应用
		/// <summary>
		/// 安装应用
		/// </summary>
		/// <param name="packageInfoRyc"></param>
		/// <param name="InstallEventHandlerRyc"></param>
		/// <param name="DataTransferEventHandlerRyc"></param>
		/// <returns></returns>
		// 文件发送完成后检查文件是否推送到手机成功并安装应用IOS手机
		[MethodImpl(MethodImplOptions.NoInlining)]
		private object InstallApplicationPackage(
			PackageInfo packageInfoRyc,
			InstallApplicationEventHandler InstallEventHandlerRyc,
			DataTransferEventHandler DataTransferEventHandlerRyc)
		{
			// Returns the outcome as a boxed bool. A failed send reports code -1061000. A send
			// that succeeds but whose completion fails reports -7. An exception leaves the last
			// value assigned to result.
			bool result = false;
			try
			{
				result = this.SendApplicationFile(packageInfoRyc, InstallEventHandlerRyc);
				if (result)
				{
					if (InstallEventHandlerRyc != null)
					{
						InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.OnInstall));
					}
					// The package file name without its extension is passed as the asset name, and
					// this call's result replaces the send result.
					result = base.ATHostSendAssetCompleted(packageInfoRyc.Identifier, AssetType.Application, Conversions.ToString(GetFileNameOnly(packageInfoRyc.PackagePath)));
					if (result)
					{
						// Called only after a successful completion; its return value does not
						// change the result.
						CallIsDirectoryPresent(this, packageInfoRyc.PackagePath);
					}
					if (InstallEventHandlerRyc != null)
					{
						if (result)
						{
							InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.Completed));
						}
						else
						{
							InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.InstallFailed, -7L, "发送应用后失败, 请查看手机是否正常, 如手机正常请再试一次."));
						}
					}
				}
				else
				{
					if (InstallEventHandlerRyc != null)
					{
						InstallEventHandlerRyc(this, new InstallApplicationEventArgs(packageInfoRyc.PackagePath, InstallapplicationProgress.InstallFailed, -1061000L, "同步应用包失败, 请查看iTunes同步服务是否正常运行或防火墙拦截. 如重新迭代服务后仍无法解决请检查手机上是否安装越狱助手导致服务接口www.vendor.example错误."));
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Exception ex2 = ex;
				ProjectData.ClearProjectError();
			}
			return result;
		}
		#endregion
	}
}
