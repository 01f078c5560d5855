/*
 * Registers and removes the .apk file association under HKEY_CLASSES_ROOT, tracks Android devices
 * reported by the AndroidDeviceMonitor singleton, and sets up two install buttons for them.
 * BindDeviceEvents subscribes the handlers. Device events raised off the UI thread are marshalled
 * onto it, where HandleDeviceChanged updates the shared connectedDevices list and then calls
 * RefreshDeviceButtons and UpdateVisibility. RefreshDeviceButtons reads that list to decide what
 * each button shows and which click handler it carries. LoadPackageInfo parses a package file and,
 * for .apk paths, appends a row to deviceGrid tagged with the parsed PackageInfo.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.IO;
using Microsoft.Win32;
using quameVik.CoreFoundation;
using quameVik.Android;
using quameVik.Components;
using quameVik.Device;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.PkgInstaller.My;
using ProtoBuf;

namespace quameVik.PkgInstaller
{
	using Resources = quameVik.PkgInstaller.My.Resources.Resources;

	public partial class ApkInfoForm
	{
		#region 删除apk文件关联
		/// <summary>
		/// 注册表加入文件类型关联 
		/// a  True：表示关联完成后提示用户;
		/// </summary>
		/// <param name="a"></param>
		internal void SetFileAssociation(bool a)
		{
			try
			{
				RegistryKey n = null;
				// OpenSubKey with writable access returns null when the .apk key does not exist
				// yet, so the else branch creates it before setting the same default value.
				n = Registry.ClassesRoot.OpenSubKey(".apk", true);
				if (n != null)
				{
					n.SetValue("", "PkgInstaller");
				}
				else
				{
					n = Registry.ClassesRoot.CreateSubKey(".apk", RegistryKeyPermissionCheck.Default);
					n.SetValue("", "PkgInstaller");
				}
				// The default value of the PkgInstaller key is set to the running executable's
				// path. The keys that follow take their names and values from the string table,
				// and n is reassigned for each one.
				n = Registry.ClassesRoot.CreateSubKey("PkgInstaller");
				n.SetValue("", Application.ExecutablePath);
				n = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(8756));
				n.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(8806));
				n = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(8840));
				n.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(8922));
				n = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(8938));
				n.SetValue("", string.Format(ResourceStrings.StringTable.fPWJxQAdM(9036), Application.ExecutablePath));
				n.Close();
				// SHChangeNotify tells the shell that associations changed, so Explorer uses the
				// new mapping without a restart.
				ApkInfoForm.SHChangeNotify(ApkInfoForm.AssocChangedEvent, ApkInfoForm.FlushNoWaitFlag, 0, 0);
				// The flag only controls the success box. Any exception in the steps above always
				// ends in the warning box in the catch.
				if (a)
				{
					MessageBox.Show(ResourceStrings.StringTable.fPWJxQAdM(9072), ResourceStrings.StringTable.fPWJxQAdM(9170), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
				}
			}
			catch (Exception e)
			{
				MessageBox.Show("创建文件关联失败 " + e.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
		}
		
		internal void RemoveFileAssociation()
		{
			try
			{
				// Child keys are deleted before their parents because DeleteSubKey throws when the
				// key still has subkeys. Passing false ignores keys that are already absent. If
				// .apk holds other subkeys, the last call throws and the warning is shown.
				Registry.ClassesRoot.DeleteSubKey(@".apk\OpenWithList\PkgInstaller", false);
				Registry.ClassesRoot.DeleteSubKey(@".apk\OpenWithList", false);
				Registry.ClassesRoot.DeleteSubKey(".apk", false);
				ApkInfoForm.SHChangeNotify(ApkInfoForm.AssocChangedEvent, ApkInfoForm.FlushNoWaitFlag, 0, 0);
			}
			catch (Exception ex)
			{
				MessageBox.Show("删除安装包关联失败: " + ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
			}
		}
		#endregion
		
		#region 监听/处理 连接设备状态
		private void BindDeviceEvents()
		{
			// Removing each handler before adding it keeps exactly one subscription, however many
			// times this method runs.
			StartDeviceListening(AndroidDeviceMonitor.Instance());
			AndroidDeviceMonitor.Instance().DeviceConnected -= OnDeviceConnected;
			AndroidDeviceMonitor.Instance().DeviceConnected += OnDeviceConnected;
			AndroidDeviceMonitor.Instance().DeviceListed -= OnDeviceListed;
			AndroidDeviceMonitor.Instance().DeviceListed += OnDeviceListed;
		}
		
		private void OnDeviceConnected(object sender, AndroidDeviceEventArgs e)
		{
			try
			{
				if (InvokeRequired)
				{
					// Re-enters this handler on the UI thread without blocking the monitor's
					// thread.
					this.BeginInvoke(new EventHandler<AndroidDeviceEventArgs>(OnDeviceConnected), sender, e);
				}
				else
				{
					// BeginInvoke needs a created window handle, so messages are pumped until the
					// handle exists.
					while (!this.IsHandleCreated)
					{
						Application.DoEvents();
					}
					// HandleDeviceChanged is posted rather than called, so it runs after the
					// current message has been processed.
					this.BeginInvoke(new DeviceChangedHandler(HandleDeviceChanged), sender, e);
				}
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), ResourceStrings.StringTable.fPWJxQAdM(9538));
			}
		}
		
		private void HandleDeviceChanged(object a, AndroidDeviceEventArgs b)
		{
			try
			{
				// A connected device is appended. A disconnected one is removed only when
				// IsDeviceConnected no longer reports it, and then only the first entry with a
				// matching serial number is removed.
				if (b.Device.IsConnected)
				{
					connectedDevices.Add(b.Device);
					RefreshDeviceButtons();
				}
				else if (!IsDeviceConnected(b.Device))
				{
					// 列表中，不包含连接的设备
					foreach (var _current in connectedDevices)
					{
						if (_current.SerialNumber == b.Device.SerialNumber)
						{
							connectedDevices.Remove(_current);
							// The loop stops right after Remove, because continuing a foreach over
							// a modified list would throw.
							break;
						}
					}
					RefreshDeviceButtons();
				}
				// Any exception in this handler is swallowed, so a failed update leaves the list
				// and buttons as they were.
				UpdateVisibility();
			}
			catch (Exception)
			{
			}
		}
		
		/// <summary>
		/// The button is visible only while the monitor reports no connected devices.
		/// </summary>
		private void UpdateVisibility()
		{
			((Control)GetOpenOniTunesButton(this)).Visible = AndroidDeviceMonitor.Instance().HasNoConnectedDevices;
		}
		#endregion
		
		private void OnDeviceListed(object sender, AndroidUsbEventArgs e)
		{
			if (InvokeRequired)
			{
				// Invoke is synchronous here, so the device monitor waits until the visibility
				// update is done.
				this.Invoke(new DeviceListedHandler(OnDeviceListed), sender, e);
				return;
			}
			UpdateVisibility();
		}

		private void OnConnectionChanged(object a, ConnectionChangedEventArgs b)
		{
		}
		
		private void RefreshDeviceButtons()
		{
			int count;
			int @fixed;
			
			// A refresh can arrive from device events after the form has closed, so a disposed
			// form is left untouched.
			if (this.IsDisposed)
				return;
			if (this.InvokeRequired)
			{
				this.Invoke(new RefreshHandler(RefreshDeviceButtons));
				return;
			}
			ResetDeviceButtons();
			// With 0 devices both buttons are hidden, with 1 only the first is shown, and with 2
			// or more both are shown.
			if (connectedDevices.Count == 0)
			{
				btnDevice1.Visible = false;
				btnDevice2.Visible = false;
			}
			else if (connectedDevices.Count == 1)
			{
				btnDevice1.Visible = true;
				btnDevice2.Visible = false;
			}
			else
			{
				// 两个设备及以上
				btnDevice1.Visible = true;
				btnDevice2.Visible = true;
			}
			// Layout is suspended while both buttons are restyled and resumed once at the end.
			flpBottom.SuspendLayout();
			// With more than two devices, the first button installs to connectedDevices[0]. The
			// second button gets a null Tag and a click that runs BuildDeviceMenu instead of
			// installing.
			if (connectedDevices.Count > 2)
			{
				AndroidDevice _Dev1 = connectedDevices[0];
				btnDevice1.Text = Common.StringFormat(string.Format(Language.GetString("INSTALL_DEVICE1"), _Dev1.DeviceName), textWidth, true, true, true);
				btnDevice1.tbToolTip = _Dev1.DeviceName;
				btnDevice1.Name = _Dev1.SerialNumber;
				btnDevice1.Tag = _Dev1;
				btnDevice1.Enabled = CheckDeviceCompatibility(this, _Dev1);
				btnDevice1.Size = _FuncBottomProBtnSize;
				btnDevice1.tbBackgroundImage = (Image)GetButtonImage();
				btnDevice1.tbBackgroundImageState = ImageState.FourState;
				btnDevice1.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(9654);
				btnDevice1.tbIconImage = (Image)GetIphoneIconResource();
				this.btnDevice1.Click -= new EventHandler(OnInstallButtonClick);
				this.btnDevice1.Click += new EventHandler(OnInstallButtonClick);
				btnDevice2.Text = Common.StringFormat(Language.GetString("INSTALLER"), textWidth, true, true, true);
				btnDevice2.tbToolTip = Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(9764));
				btnDevice2.Size = _FuncBottomProBtnSize;
				btnDevice2.tbBackgroundImage = Resources.btn_4_blue;
				btnDevice2.tbBackgroundImageState = ImageState.FourState;
				btnDevice2.tbSplit = string.Empty;
				btnDevice2.tbIconMore = true;
				btnDevice2.tbIconImage = Resources.PkgInstall_IconiPhones;
				btnDevice2.Tag = null;
				// Both handlers are removed before BuildDeviceMenu is added, so the second button
				// ends up with only the menu click, whatever mode the last refresh left it in.
				btnDevice2.Click -= new EventHandler(OnInstallButtonClick);
				btnDevice2.Click -= new EventHandler(BuildDeviceMenu);
				btnDevice2.Click += new EventHandler(BuildDeviceMenu);
			}
			else
			{
				int i = 0;
				// With zero devices @fixed is -1 and the loop body never runs. With one device
				// only index 0 is styled. The second button is filled only when exactly two
				// devices are connected.
				@fixed = (connectedDevices.Count - 1);
				for (count = i; count <= @fixed; count++)
				{
					AndroidDevice _Dev2 = connectedDevices[count];
					if (count == 0)
					{
						btnDevice1.Text = Common.StringFormat(string.Format(Language.GetString("INSTALLUP_DEVICE1"), _Dev2.DeviceName), textWidth, true, true, true);
						btnDevice1.tbToolTip = _Dev2.DeviceName;
						btnDevice1.Name = _Dev2.SerialNumber;
						btnDevice1.Tag = _Dev2;
						btnDevice1.Enabled = CanInstallToDevice(_Dev2);
						btnDevice1.Size = _FuncBottomProBtnSize;
						btnDevice1.tbBackgroundImage = (Image)GetButtonImage();
						btnDevice1.tbBackgroundImageState = ImageState.FourState;
						btnDevice1.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(9948);
						btnDevice1.tbIconImage = (Image)GetIphoneIconResource();
						btnDevice1.tbIconMouseLeave = Resources.PkgInstall_IconiPhone;
						this.btnDevice1.Click -= new EventHandler(OnInstallButtonClick);
						this.btnDevice1.Click += new EventHandler(OnInstallButtonClick);
					}
					else if (connectedDevices.Count == 2 && count == 1)
					{
						btnDevice2.tbText = Common.StringFormat(string.Format(Language.GetString("INSTALLUP_DEVICE2"), _Dev2.DeviceName), textWidth, true, true, true);
						btnDevice2.tbToolTip = _Dev2.DeviceName;
						btnDevice2.Name = _Dev2.SerialNumber;
						btnDevice2.Tag = _Dev2;
						btnDevice2.Enabled = CanInstallToDevice(_Dev2);
						btnDevice2.Size = _FuncBottomProBtnSize;
						btnDevice2.tbBackgroundImage = Resources.btn_4_blue;
						btnDevice2.tbBackgroundImageState = ImageState.FourState;
						btnDevice2.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(10048);
						btnDevice2.tbIconMore = false;
						btnDevice2.tbIconImage = (Image)GetIphoneIconResource();
						btnDevice2.tbIconMouseLeave = Resources.PkgInstall_IconiPhone;
						btnDevice2.Click -= new EventHandler(OnInstallButtonClick);
						btnDevice2.Click -= new EventHandler(BuildDeviceMenu);
						// Switching from menu mode back to direct install needs both removals, so
						// a click never runs both handlers.
						btnDevice2.Click += new EventHandler(OnInstallButtonClick);
					}
				}
			}
			flpBottom.ResumeLayout(); 
		}

		/// <summary>
		/// 创建 PkgInfo，并加入安装列表
		/// </summary>
		/// <param name="a"></param>
		/// <returns></returns>
		private PackageInfo LoadPackageInfo(string a)
		{
			PackageInfo packageInfo;
			
			// 获取Package中关键数据
			packageInfo = quameVik.Android.ApkReader.GetPackageInfo(a, true);
			
			// 如果解析失败
			if (packageInfo == null)
			{
				// A failed parse returns null. An empty PackageInfo stands in so the Identifier
				// check below can still run.
				packageInfo = new PackageInfo();
			}
			// An empty Identifier is treated as unparsed, so the path is recorded and the name
			// falls back to the file name, for example C:\pkgs\game.apk becomes game.
			if (packageInfo.Identifier.Length == 0)
			{
				SetPackagePath(packageInfo, a);
				packageInfo.Name = System.IO.Path.GetFileNameWithoutExtension(a);
			}
			
			// Files that are not .apk get their PackageInfo back without a grid row.
			if (!IsApkFile(a))
			{
				return packageInfo;
			}
			// The new row goes at the end with the waiting text, the display name, -1 and an error
			// image. The next line tags it with the PackageInfo so the row can be matched back to
			// its package.
			this.deviceGrid.Rows.Insert(this.deviceGrid.Rows.Count, new object[] { GetInstallWaitingText(), GetPackageDisplayName(packageInfo), -1, Resources.btn_error_input });
			this.deviceGrid.Rows[this.deviceGrid.Rows.Count - 1].Tag = packageInfo;
			
			// 返回pkg信息
			if (this.deviceGrid.SelectedRows.Count == 0)
			{
				// Details are shown only when no row is selected, so loading a package does not
				// replace the one the user has picked.
				this.ShowPackageInfo(packageInfo, true);
			}
			return packageInfo;
		}

		internal static bool IsApkFile(string filepath)
		{
			// The check ignores case, so Game.APK returns true. A null path throws on ToLower.
			return filepath.ToLower().EndsWith(".apk");
		}
	}
}
