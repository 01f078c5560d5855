/*
 * Shows install progress and device status for a package installer form, and checks jailbroken iOS
 * devices for an installed AppSync-style package by parsing a package list copied from the phone.
 * Install requests from the device button or the device drop-down menu set isInstalling, queue the
 * chosen AndroidDevice on installQueue and reset the view. UpdateDeviceStatus then shows a
 * loading, success or error state for that device. Two timers drive the UI: one stops the loading
 * animation once pendingTicks reaches zero, the other counts pendingInstalls down and closes the
 * form when it reaches zero.
 */
using quameVik.Android;
using quameVik.CoreFoundation;
using quameVik.Device;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace quameVik.PkgInstaller
{
    public partial class ApkInfoForm : quameVik.Components.tbBaseGuiForm
    {

        /// <summary>
        /// Writes the progress only when b is -1 or higher, so -2 or lower leaves it unchanged. The
        /// failure text is replaced only when e is non-empty, so an empty e leaves any earlier
        /// message in place.
        /// </summary>
        private void UpdateProgressCell(quameVik.Components.tbDataGridViewProgressCell a, int b, string e = "")
        {
            if (a != null)
            {
                if (b >= -1)
                {
                    a.Value = b;
                }
                if (Operators.CompareString(e, "", false) != 0)
                {
                    a.tbInstallFailedText = e;
                }
            }
        }

        private void UpdateDeviceStatus(AndroidDevice a, bool b = false)
        {
            if (IsControlDisposed(this))
            {
                return;
            }

            // Calls from worker threads are sent to the UI thread with the same arguments, so the
            // controls below are only touched on the thread that owns them.
            if (this.InvokeRequired)
            {
                this.Invoke(new ApkInstallCallback(UpdateDeviceStatus), new object[] { a, b });
                return;
            }
            // With no usable device, the label falls back to a count of connected devices instead
            // of a device name.
            if ((a == null) || !IsDeviceConnected(a))
            {
                this.lblInstallDeviceInfo.Text = (string)FormatString(Language.GetString("Devices connected: "), this.connectedDevices.Count);
                return;
            }
            string text = "手机" + a.DeviceName;
            // b set to true marks a finished state: the icon shows success only while isInstalling
            // is set, and error otherwise. b set to false shows the loading animation.
            if (b)
            {
                lblInstallDeviceInfo.Text = text;
                if (!this.isInstalling)
                {
                    this.picStatusIcon.Image = My.Resources.Resources.ipaInstall_installError_big;
                    return;
                }
                this.picStatusIcon.Image = My.Resources.Resources.ipaInstall_Successed_big;
                this.lblInstallDeviceInfo1.Visible = true;
                lblInstallDeviceInfo1.Text = text;
            }
            else
            {
                SetPictureBoxImage(this.picStatusIcon, GetLoadingText());
                RefreshControl(this.picStatusIcon);
                this.lblInstallDeviceInfo1.Visible = true;
                lblInstallDeviceInfo.Text = text;
                lblInstallDeviceInfo1.Text = text;
            }
        }

        private void ProcessIPhoneDevice(iPhoneDevice a)
        {
            // checkedDevices keys on the device identifier: an entry already marked true returns
            // at once, and a new device is stored as true before it is checked.
            if (checkedDevices != null)
            {
                if (checkedDevices.ContainsKey(a.Identifier))
                {
                    if (checkedDevices[(string)GetDeviceIdentifier(a)])
                    {
                        return;
                    }
                }
                else
                {
                    checkedDevices.Add(a.Identifier, true);
                }
                if (a.Jailbreaked)
                {
                    // A folder is created only on a jailbroken device where the version comparison
                    // returns ProductType unchanged, no AppSync package is found and the
                    // MobileInstallation framework path is absent.
                    if ((CompareStrings(CompareVersionStrings(ResourceStrings.StringTable.fPWJxQAdM(11896), a.ProductType), a.ProductType, false) == 0 && !ApkInfoForm.CheckAppSyncInstall(a)) && !a.Exists("/System/Library/PrivateFrameworks/MobileInstallation.framework"))
                    {
                        CreateDeviceDirectory(a, ResourceStrings.StringTable.fPWJxQAdM(11964));
                    }
                }
            }
        }

        public static bool CheckAppSyncInstall(iPhoneDevice device)
        {
            bool result = false;
            if (!IsJailbroken(device))
            {
                return result;
            }
            string text = "PkgList.dat";
            string text2 = Folder.TempFolder + "\\" + text;
            // The cached PkgList.dat in the temp folder is reused unless it is missing or its size
            // differs from the copy on the phone.
            if (!File.Exists(text2) || device.FileSize(text) != new FileInfo(text2).Length)
            {
                device.DownFromPhone(text, text2);
            }
            string text3 = "";
            if (File.Exists(text2))
            {
                using (StreamReader streamReader = new StreamReader(text2))
                {
                    text3 = streamReader.ReadToEnd();
                }
            }
            // An empty or unreadable list counts as no AppSync package installed.
            if (Strings.Len(text3) <= 0)
            {
                return result;
            }
            string text4 = ".ipa";
            int num = IndexOfText(text3, text4);
            // Each pass takes the text from one ".ipa" match up to one character before the next
            // match. When no later match exists, num2 is no longer above num, so the rest of the
            // text is taken and the loop ends after this pass.
            while (num >= 0)
            {
                string text5;
                int num2 = IndexOfTextFrom(text3, text4, checked(num + 1));
                if (num2 > num)
                {
                    text5 = (string)SubstringRange(text3, num, checked(num2 - 1 - num));
                }
                else
                {
                    text5 = (string)SubstringFrom(text3, num);
                }
                num = num2;
                if (Operators.CompareString(text5, "", false) == 0)
                {
                    continue;
                }
                string left = (string)InvokeStringHelper(text5, ResourceStrings.StringTable.fPWJxQAdM(12124));
                // Only entries named 00000.ipa or common.ipa, in any case, are checked, and a
                // value containing "pps" sets the result and stops the scan.
                if (Operators.CompareString(left.ToLower(), "00000.ipa", false) == 0 || Operators.CompareString(left.ToLower(), "common.ipa", false) == 0)
                {
                    string text6 = (string)ToLowerText(ExtractValueAfterKey(text5, ResourceStrings.StringTable.fPWJxQAdM(12242)));
                    if (ContainsText(text6, "pps4pro") || ContainsText(text6, "pps"))
                    {
                        result = true;
                        break;
                    }
                }
            }
            return result;
        }

        private static string ExtractValueAfterKey(string a, string b)
        {
            string result = "";
            // The key "subversion" is matched bare. Any other key gets a fixed prefix, and both
            // are lowercased so the search ignores case.
            if (Operators.CompareString(b.ToLower(), "subversion", false) == 0)
            {
                b = b.ToLower();
            }
            else
            {
                b = ResourceStrings.StringTable.fPWJxQAdM(12346) + b.ToLower();
            }
            int num3 = a.ToLower().IndexOf(b);
            if (num3 < 0)
            {
                return result;
            }
            // The value ends at the first "</key>" after the match. For example, a = "xsubversion
            // 2.1</key>" and b = "SubVersion" gives num3 = 1 and num4 = 15, so Substring(11, 4)
            // yields " 2.1", which trims to "2.1".
            int num4 = a.ToLower().IndexOf("</key>", num3 + 1);
            if (num4 <= num3)
            {
                return result;
            }
            // Positions are found in the lowercased copy but cut from the original string, so the
            // returned value keeps its case.
            result = a.Substring(num3 + b.Length, (num4 - num3) - b.Length).Trim();
            return result;
        }

        private bool IsDeviceSupported(UIDeviceFamily devType, AndroidDevice device)
        {
            bool result = true;
            return result;
        }

        /// <summary>
        /// Returns a boxed bool. An empty vsList, or a device with no readable product version,
        /// counts as supported.
        /// </summary>
        private object CheckMinimumVersion(string vsList, AndroidDevice m_device)
        {
            bool result = false;
            string version = "";
            if (vsList.Length == 0)
            {
                return true;
            }
            if ((Operators.CompareString(version, "", false) == 0) && (null != m_device))
            {
                version = (string)GetProductVersion(m_device);
            }
            if (version.Length == 0)
            {
                return true;
            }
            if (Operators.CompareString(vsList, version, false) == 0)
            {
                result = true;
            }
            else if (Operators.CompareString(VersionCompare.CompareVersion(vsList, version), version, false) == 0)
            {
                result = true;
            }
            return result;
        }

        private void OpenAppFolderFile(object a, EventArgs b)
        {
            ProcessHelper.Start(Path.Combine(quameVik.CoreFoundation.Folder.AppFolder, "InstallHelper.exe"), string.Empty);
        }

        private void OnInstallButtonClick(object a, EventArgs b)
        {
            this.isInstalling = true;
            quameVik.Components.tbButton button = (quameVik.Components.tbButton)a;
            AndroidDevice tag = (AndroidDevice)button.Tag;
            // The form switches to the single-install layout only when the grid has at most one
            // row and no iOS install is visible or pending.
            if (deviceGrid.Rows.Count <= 1 && !InstallerMainForm.Instance().IOSVisible && !this.iosInstallPending)
            {
                ShowFormByType(this, ApkInfoForm.FormShowType.OneIPAInstalling);
            }
            this.installQueue.Enqueue(tag);
            ResetDeviceView(this);
        }

        private void BuildDeviceMenu(object a, EventArgs b)
        {
            ClearToolStripItems(this.menuDevice.Items);
            // The menu is built only when there are more than two devices. It lists every device
            // except index 0, so four connected devices give items for indexes 1 to 3.
            if (this.connectedDevices.Count > 2)
            {
                checked
                {
                    int num2 = this.connectedDevices.Count - 1;
                    for (int num3 = 1; num3 <= num2; num3++)
                    {

                        AndroidDevice m_device = this.connectedDevices[num3];
                        ToolStripMenuItem item = new ToolStripMenuItem(m_device.DeviceName)
                        {
                            Text = (string)GetDeviceName(m_device)
                        };
                        item.Tag = m_device;
                        // Removing the handler before adding it keeps a click from running it
                        // twice.
                        item.Click -= new EventHandler(this.OnDeviceMenuItemClick);
                        item.Click += new EventHandler(this.OnDeviceMenuItemClick);
                        this.menuDevice.Items.Add(item);
                        // Devices that CanInstallToDevice rejects still appear in the menu, but
                        // disabled.
                        item.Enabled = CanInstallToDevice(m_device);
                    }

                }
                this.menuDevice.Show(this.btnDevice2, new Point(10, this.btnDevice2.Height));
            }
        }

        private void OnDeviceMenuItemClick(object a, EventArgs b)
        {
            // isInstalling is set even when the chosen device is then rejected as missing or
            // disconnected.
            this.isInstalling = true;
            ToolStripMenuItem item = (ToolStripMenuItem)a;
            AndroidDevice tag = (AndroidDevice)item.Tag;
            if ((tag != null) && tag.IsConnected)
            {
                if (deviceGrid.Rows.Count <= 1)
                {
                    if (!InstallerMainForm.Instance().IOSVisible && !this.iosInstallPending)
                    {
                        ShowFormByType(this, ApkInfoForm.FormShowType.OneIPAInstalling);
                    }
                }
                this.installQueue.Enqueue(tag);
                ResetDeviceView(this);
            }
        }

        private void OnLoadingTimerTick(object a, EventArgs b)
        {
            // When the countdown reaches zero, the loading animation is swapped for the USB image,
            // the timer stops and visibility is refreshed.
            if (this.pendingTicks == 0)
            {
                ((PictureBox)GetLoadingDevicePictureBox(this)).Image = (Image)GetUsbText();
                this.lblLoadingDevice.Text = Language.GetString("正在搜索可安装设备...");
                ((System.Windows.Forms.Timer)GetTimerLoadingDevice(this)).Stop();
                UpdateVisibility();
            }
            this.pendingTicks = checked(this.pendingTicks - 1);
        }

        private void OpenHomePage(object a, LinkLabelLinkClickedEventArgs b)
        {
            OpenExplorerPath(WebUrl.PageHome);
        }

        private void OnCountdownTick(object a, EventArgs b)
        {
            // Each tick lowers pendingInstalls and shows the remaining count in the main status
            // bar. At zero, the form hides, the status text is cleared and the form closes.
            pendingInstalls = checked(pendingInstalls - 1);
            SetMainStatusBarText(InstallerMainForm.Instance(), FormatString(Language.GetString("完成退出: "), pendingInstalls));
            if (pendingInstalls == 0)
            {
                SetControlVisible(this, false);
                SetMainStatusBarText(GetMainFormInstance(), "");
                this.Close();
            }
        }

        private void OnOpenFolderLinkClicked(object a, LinkLabelLinkClickedEventArgs b)
        {
            quameVik.CoreFoundation.Common.OpenExplorer((string)GetInstallFailedUrl());
        }
    }
}
