/*
 * Keeps the installer form's device buttons and package panels in step with the connected devices
 * and the chosen package files. RefreshDeviceButtons moves itself onto the UI thread and fills up
 * to two buttons from the devices list, using GetDeviceModelName to choose each icon.
 * LoadPackageInfo reads a file into a PackageInfo, adds a grid row tagged with it, and may pass it
 * to ShowPackageInfo. ShowPackageInfo fills the labels and takes a cached thumbnail from
 * CreateIconThumbnail. StartRefreshThread runs RunInstallQueue on a background worker, creating a
 * new one only when none exists or the last one has stopped.
 */
using System;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using quameVik.CoreFoundation;
using quameVik.Device;
using quameVik.Components;

namespace quameVik.PkgInstaller
{
    public partial class PkgInfoForm : tbBaseGuiForm
    {
        #region 方法

        /// <summary>
        /// Rebuilds the two bottom device buttons from the devices list, choosing each button's
        /// visibility, text, icon, enabled state and click handler from the number of devices.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RefreshDeviceButtons()
        {
            // A disposed form has no controls left to update, so a late call just returns.
            if (IsDisposed)
            {
                return;
            }
            // Calls from a non-UI thread are re-run on the UI thread through Invoke, which waits
            // until that refresh has finished.
            if (InvokeRequired)
            {
                this.Invoke(new RefreshCallback(RefreshDeviceButtons));
                return;
            }
            RefreshLoadingState();
            // Visibility follows the count: 0 devices hide both buttons, 1 shows only the first,
            // and 2 or more show both.
            if (devices.Count == 0)
            {
                btnDevice1.Visible = false;
                btnDevice2.Visible = false;
            }
            else if (devices.Count == 1)
            {
                btnDevice1.Visible = true;
                btnDevice2.Visible = false;
            }
            else
            {
                btnDevice1.Visible = true;
                btnDevice2.Visible = true;
            }
            // Layout of the bottom panel is suspended while texts and sizes change, so it is laid
            // out once at ResumeLayout.
            flpBottom.SuspendLayout();
            // With three or more devices the first button still targets devices[0]. The second
            // becomes a general button with no Tag that raises PkgInfoForm_Click instead of
            // pointing at one device.
            if (devices.Count > 2)
            {
                iPhoneDevice device1 = devices[0];
                btnDevice1.Text = Common.StringFormat(string.Format(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(39874)), device1.DeviceName), formatWidth, true, true, true);
                btnDevice1.tbToolTip = device1.DeviceName;
                btnDevice1.Name = device1.Identifier;
                btnDevice1.Tag = device1;
                // A device button can be clicked only when its device is connected in USB mode.
                btnDevice1.Enabled = device1.IsUSBMode;
                btnDevice1.Size = buttonSize;
                btnDevice1.tbBackgroundImage = My.Resources.Resources.btn_4_blue;
                btnDevice1.tbBackgroundImageState = ImageState.FourState;
                btnDevice1.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(39948);
                // The iPad image is used only when GetDeviceModelName returns the matching model
                // text from the string table; any other result gets the iPhone image.
                if (GetDeviceModelName(device1) == ResourceStrings.StringTable.fPWJxQAdM(39974))
                {
                    btnDevice1.tbIconImage = My.Resources.Resources.PkgInstall_IconiPad;
                }
                else
                {
                    btnDevice1.tbIconImage = My.Resources.Resources.PkgInstall_IconiPhone;
                }
                // Removing the handler before adding it keeps exactly one subscription. This
                // method runs on every refresh, and += alone would make btnDevice_Click fire once
                // more after each refresh.
                btnDevice1.Click -= new System.EventHandler(btnDevice_Click);
                btnDevice1.Click += new System.EventHandler(btnDevice_Click);
                btnDevice2.Text = Common.StringFormat(Language.GetString("MJ.PkgInstaller.StrThisInstall_0"), formatWidth, true, true, true);
                btnDevice2.tbToolTip = Language.GetString("MJ.PkgInstaller.StrThisInstall_0");
                btnDevice2.Size = buttonSize;
                btnDevice2.tbBackgroundImage = My.Resources.Resources.btn_4_blue;
                btnDevice2.tbBackgroundImageState = ImageState.FourState;
                btnDevice2.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(40154);
                btnDevice2.tbIconMore = true;
                btnDevice2.tbIconImage = (My.Resources.Resources.PkgInstall_IconiPhones);
                btnDevice2.Tag = null;
                // Both possible handlers are removed first, because an earlier two-device refresh
                // may have wired this button to btnDevice_Click.
                btnDevice2.Click -= new System.EventHandler(btnDevice_Click);
                btnDevice2.Click -= new System.EventHandler(PkgInfoForm_Click);
                btnDevice2.Click += new System.EventHandler(PkgInfoForm_Click);
            }
            else
            {
                // For 1 or 2 devices the loop fills btnDevice1 from index 0, and fills btnDevice2
                // from index 1 only when the count is exactly 2. With 0 devices the loop body
                // never runs, and the hidden buttons keep their old settings.
                int deviceIndex = 0;
                foreach (var device in devices)
                {
                    if (deviceIndex == 0)
                    {
                        btnDevice1.Text = Common.StringFormat(string.Format(Language.GetString("MJ.PkgInstaller.StrThisInstall_1"), device.DeviceName), formatWidth, true, true, true);
                        btnDevice1.tbToolTip = device.DeviceName;
                        btnDevice1.Name = device.Identifier;
                        btnDevice1.Tag = device;
                        btnDevice1.Enabled = device.IsUSBMode;
                        btnDevice1.Size = buttonSize;
                        btnDevice1.tbBackgroundImage = My.Resources.Resources.btn_4_blue;
                        btnDevice1.tbBackgroundImageState = ImageState.FourState;
                        btnDevice1.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(40254);
                        if (GetDeviceModelName(device) == ResourceStrings.StringTable.fPWJxQAdM(40280))
                        {
                            btnDevice1.tbIconImage = My.Resources.Resources.PkgInstall_IconiPad;
                            btnDevice1.tbIconMouseLeave = My.Resources.Resources.PkgInstall_IconiPad;
                        }
                        else
                        {
                            btnDevice1.tbIconImage = My.Resources.Resources.PkgInstall_IconiPhone;
                            btnDevice1.tbIconMouseLeave = My.Resources.Resources.PkgInstall_IconiPhone;
                        }
                        btnDevice1.Click -= new System.EventHandler(btnDevice_Click);
                        btnDevice1.Click += new System.EventHandler(btnDevice_Click);
                    }
                    if (devices.Count == 2 && deviceIndex == 1)
                    {
                        btnDevice2.Text = Common.StringFormat(string.Format(Language.GetString("MJ.PkgInstaller.StrThisInstall_2"), device.DeviceName), formatWidth, true, true, true);
                        btnDevice2.tbToolTip = device.DeviceName;
                        btnDevice2.Name = device.Identifier;
                        btnDevice2.Tag = device;
                        btnDevice2.Enabled = device.IsUSBMode;
                        btnDevice2.Size = buttonSize;
                        btnDevice2.tbBackgroundImage = My.Resources.Resources.btn_4_blue;
                        btnDevice2.tbBackgroundImageState = ImageState.FourState;
                        btnDevice2.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(40366);
                        // tbIconMore is cleared because an earlier refresh with three or more
                        // devices may have turned it on for this button.
                        btnDevice2.tbIconMore = false;
                        if (GetDeviceModelName(device) == ResourceStrings.StringTable.fPWJxQAdM(40392))
                        {
                            btnDevice2.tbIconImage = My.Resources.Resources.PkgInstall_IconiPad;
                            btnDevice2.tbIconMouseLeave = My.Resources.Resources.PkgInstall_IconiPad;
                        }
                        else
                        {
                            btnDevice2.tbIconImage = (My.Resources.Resources.PkgInstall_IconiPhone);
                            btnDevice2.tbIconMouseLeave = (My.Resources.Resources.PkgInstall_IconiPhone);
                        }
                        // Swapping PkgInfoForm_Click for btnDevice_Click turns the button back
                        // from the general many-devices button into a per-device button.
                        btnDevice2.Click -= new System.EventHandler(btnDevice_Click);
                        btnDevice2.Click -= new System.EventHandler(PkgInfoForm_Click);
                        btnDevice2.Click += new System.EventHandler(btnDevice_Click);
                    }
                    deviceIndex++;
                }
            }
            flpBottom.ResumeLayout();
        }

        /// <summary>
        /// Builds a PackageInfo for the file, even when the reader fails, and appends a grid row
        /// only for .ipa and .pkg paths. Other paths still return the info without a row.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private PackageInfo LoadPackageInfo(string packagePath)
        {
            // A null result from the reader is replaced by a new PackageInfo, so the rest of the
            // method always has an object to fill.
            PackageInfo info = quameVik.Device.PackageInfoReader.GetPackageInfo(packagePath, true);
            if (info == null)
            {
                info = new PackageInfo();
            }
            // An empty Identifier means the package could not be parsed. The path and file name
            // are filled in so the row still has a label, for example "C:\a\Game.ipa" becomes
            // "Game".
            if (info.Identifier.Length == 0)
            {
                info.PackagePath = packagePath;
                info.Name = Path.GetFileNameWithoutExtension(packagePath);
            }
            if (IsPackageFile(packagePath))
            {
                // The new row goes at the end, with the waiting image, the display name, -1 and
                // the error image in its four cells. Its Tag holds the PackageInfo, so the row
                // carries its package.
                packageGrid.Rows.Insert(packageGrid.Rows.Count, new object[] { My.Resources.Resources.PkgInstall_InstallWaiting, GetDisplayName(info), -1, My.Resources.Resources.btn_error_input });
                packageGrid.Rows[packageGrid.Rows.Count - 1].Tag = info;
                // When no row is selected, the new package is shown with only the file-info panel
                // updated, before the selection moves.
                if (packageGrid.SelectedRows.Count == 0)
                {
                    ShowPackageInfo(info, true);
                }
                // The selection is then cleared and moved to the new row, so the file added last
                // is the one selected.
                this.packageGrid.ClearSelection();
                this.packageGrid.Rows[this.packageGrid.Rows.Count - 1].Selected = true;
            }
            return info;
        }

        /// <summary>
        /// 是否是iPhone安装包
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool IsPackageFile(string packagePath)
        {
            // The extension test ignores case, so "APP.IPA" matches. Only the file name suffix is
            // checked, not the contents.
            if (packagePath.ToLower().EndsWith(".ipa") || packagePath.ToLower().EndsWith(".pkg"))
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        
        /// <summary>
        /// 显示包信息
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ShowPackageInfo(PackageInfo info, bool onlyShowFileInfo = false)
        {
            // currentPackage is assigned before the null test. A null argument therefore clears
            // the current package and leaves every label as it was.
            this.currentPackage = info;
            if (currentPackage == null)
            {
                return;
            }
            // The large detail panel is filled only when onlyShowFileInfo is false; the small
            // panel below is refreshed on every non-null call.
            if (!onlyShowFileInfo)
            {
                // The large icon prefers the artwork, then the icon file on disk at AppIconUrl,
                // then the built-in installer icon.
                if (currentPackage.iTunesArtwork != null)
                {
                    pic_iconLarge.Image = currentPackage.iTunesArtwork;
                }
                else if (File.Exists(currentPackage.AppIconUrl))
                {
                    pic_iconLarge.Image = quameVik.CoreFoundation.iPhonePNG.ImageFromFile(currentPackage.AppIconUrl);
                }
                else
                {
                    pic_iconLarge.Image = My.Resources.Resources.pkginstaller_icon;
                }
                labIPAName1.Text = currentPackage.Name;
                lblVersionValue1.Text = currentPackage.Version;
                lblSizeValue1.Text = currentPackage.FileSizeDisplay;
                lblTypeValue1.Text = SoftManageDB.GetInstance().Get_GenreText_by_GenreId(currentPackage.GenreId, Language.CurrentLanguage);
                lblArtistNameValue1.Text = currentPackage.ArtistName;
                lblByerValue1.Text = currentPackage.AppleId;
                lblDeviceTypeValue1.Text = GetDeviceFamilyText(currentPackage.UIDeviceFamily);
                lblMinOSVersionValue1.Text = string.Format(Language.GetString("MJ.PkgInstaller.StrMinOS"), currentPackage.MinimumOSVersion);
            }
            // CreateIconThumbnail stores its result on the info, so showing the same package again
            // reuses that thumbnail.
            pic_iconSmall.Image = CreateIconThumbnail(currentPackage);
            labIPAName.Text = currentPackage.Name;
            lblVersionValue.Text = currentPackage.Version;
            lblSizeValue.Text = currentPackage.FileSizeDisplay;
            lblTypeValue.Text = SoftManageDB.GetInstance().Get_GenreText_by_GenreId(currentPackage.GenreId, Language.CurrentLanguage);
            lblArtistNameValue.Text = currentPackage.ArtistName;
            lblByerValue.Text = currentPackage.AppleId;
            lblDeviceTypeValue.Text = GetDeviceFamilyText(currentPackage.UIDeviceFamily);
            lblMinOSVersionValue.Text = string.Format(Language.GetString("MJ.PkgInstaller.StrMinOS"), currentPackage.MinimumOSVersion);
        }

        /// <summary>
        /// Returns AppIconOriginal when it is already set. Otherwise it makes a 75x75 thumbnail of
        /// the artwork, or of the built-in icon when there is no artwork.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private Image CreateIconThumbnail(PackageInfo info)
        {
            Image img = info.AppIconOriginal;
            if (img != null)
            {
                return img;
            }
            Image source = info.iTunesArtwork;
            if (source == null)
            {
                source = My.Resources.Resources.pkginstaller_icon;
            }
            // The thumbnail is 75x75 and is stored back on the info. The artwork stays, for the
            // detail panel draws it.
            if (source != null)
            {
                img = (Image)GetThumbnailImage(source, new Size(75, 75));
                info.AppIconOriginal = img;
            }
            return img;
        }

        /// <summary>
        /// Maps the family to display text. Universal comes from the language strings and Unknown
        /// from the string table; iPhoneOrIpod and iPad are fixed names, and any other value gives
        /// an empty string.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string GetDeviceFamilyText(UIDeviceFamily deviceFamily)
        {
            switch (deviceFamily)
            {
                case UIDeviceFamily.Universal:
                    return Language.GetString("Package_DeviceType_4");
                case UIDeviceFamily.Unknown:
                    return ResourceStrings.StringTable.fPWJxQAdM(40646);
                case UIDeviceFamily.iPhoneOrIpod:
                    return "iPhone";
                case UIDeviceFamily.iPad:
                    return "iPad";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Classifies a device by the start of its lower-cased ProductType, so the prefix test
        /// ignores case. Each of the first two string-table prefixes gives its own model text, and
        /// anything else gives a third. RefreshDeviceButtons compares the result to choose the iPad
        /// icon.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string GetDeviceModelName(iPhoneDevice device)
        {
            string modelName = "";
            string productType = device.ProductType.ToLower();
            if (productType.StartsWith(ResourceStrings.StringTable.fPWJxQAdM(40736)))
            {
                modelName = ResourceStrings.StringTable.fPWJxQAdM(40748);
            }
            else if (productType.StartsWith(ResourceStrings.StringTable.fPWJxQAdM(40772)))
            {
                modelName = ResourceStrings.StringTable.fPWJxQAdM(40784);
            }
            else
            {
                modelName = ResourceStrings.StringTable.fPWJxQAdM(40796);
            }
            return modelName;
        }

        /// <summary>
        /// A name that is empty or only spaces falls back to the file name without extension. The
        /// version is always appended: Name "Game" with Version "1.2" gives "Game V1.2", and an
        /// empty version gives "Game V".
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private string GetDisplayName(PackageInfo info)
        {
            string packageName = "";
            if (info.Name.Trim().Length > 0)
            {
                packageName = info.Name;
            }
            else
            {
                packageName = Path.GetFileNameWithoutExtension(info.PackagePath);
            }
            packageName = packageName + " V" + info.Version;
            return packageName;
        }

        /// <summary>
        /// Starts RunInstallQueue on a worker only when none has been made or the previous one has
        /// stopped. A thread that is still running or waiting makes the call return, so repeated
        /// calls do not run two queues at once.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void StartRefreshThread()
        {
            if (workerThread == null)
            {
                ThreadStart job = new ThreadStart(RunInstallQueue);
                workerThread = new Thread(job);
            }
            else if ((workerThread.ThreadState & ThreadState.Stopped) == ThreadState.Stopped)
            {
                // A finished Thread cannot be started again, so a new one is built for each run.
                ThreadStart job = new ThreadStart(RunInstallQueue);
                workerThread = new Thread(job);
            }
            else
            {
                return;
            }
            var thread = workerThread;
            // As a background thread it does not keep the process alive once the foreground
            // threads have ended.
            thread.IsBackground = true;
            thread.Start();
        }

        #endregion

    }
}
