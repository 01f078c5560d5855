using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Device;

namespace quameVik.PkgInstaller
{
    /// <summary>The window's one-line helpers, which its code calls in place of the plain calls.</summary>
    public partial class ApkInfoForm
    {
        // the window's controls and layout
        internal static object GetVersionValueLabel(object o_) { return ((ApkInfoForm)o_).lblVersionValue; }
        internal static object GetVersionValue1Label(object o_) { return ((ApkInfoForm)o_).lblVersionValue1; }
        internal static object GetByerValueLabel(object o_) { return ((ApkInfoForm)o_).lblByerValue; }
        internal static object GetDeviceTypeValueLabel(object o_) { return ((ApkInfoForm)o_).lblDeviceTypeValue; }
        internal static object GetMinOSVersionValueLabel(object o_) { return ((ApkInfoForm)o_).lblMinOSVersionValue; }
        internal static object GetIconSmallPictureBox(object o_) { return ((ApkInfoForm)o_).pic_iconSmall; }
        internal static object GetIpaNameLabel(object o_) { return ((ApkInfoForm)o_).labIPAName; }
        internal static object GetOpenOniTunesButton(object o_) { return ((ApkInfoForm)o_).btnOpenOniTunes; }
        internal static object GetLoadingDevicePictureBox(object o_) { return ((ApkInfoForm)o_).pbLoadingDevice; }
        internal static object GetTimerLoadingDevice(object o_) { return ((ApkInfoForm)o_).TimerLoadingDevice; }
        internal static object GetPermissionMulTextBox(object o_) { return ((ApkInfoForm)o_).txtPermissionMul; }
        internal static object GetDeviceFamilyText(object o_, UIDeviceFamily family) { return ((ApkInfoForm)o_).GetDeviceFamilyText(family); }
        internal static void SetFormFilletRadius(object o_, int value) { ((tbBaseGuiForm)o_).tbFilletRadius = value; }
        internal static void SetShowTitleOnForm(object o_, bool value) { ((tbBaseGuiForm)o_).tbShowTitleOnForm = value; }
        internal static void SetSplitText(object o_, object value) { ((tbBaseGuiForm)o_).tbSplit = (string)value; }
        internal static void SetTitleLocation(object o_, Point value) { ((tbBaseGuiForm)o_).tbTitleLocation = value; }
        internal static bool IsControlDisposed(object o_) { return ((Control)o_).IsDisposed; }
        internal static void RefreshControl(object o_) { ((Control)o_).Refresh(); }
        internal static void SetPictureBoxImage(object o_, object value) { ((PictureBox)o_).Image = (Image)value; }
        internal static void SetRichTextBoxText(object o_, object value) { ((RichTextBox)o_).Text = (string)value; }
        internal static object GetRichTextContent(object o_) { return ((RichTextBox)o_).Text; }
        internal static void ClearToolStripItems(ToolStripItemCollection items) { items.Clear(); }
        internal static object GetGridRows(DataGridView grid) { return grid.Rows; }
        internal static object GetGridRowAt(object rows, int index) { return ((DataGridViewRowCollection)rows)[index]; }
        internal static object GetItemEnumerator(System.Collections.IEnumerable rows) { return rows.GetEnumerator(); }

        /// <summary>
        /// Lays the window out for one package (shown large) or several (in the grid): the other part's
        /// row of the layout is folded away and the window is that much shorter. The chosen package is
        /// shown in the part that stays.
        /// </summary>
        internal static void ShowFormByType(object o_, FormShowType type)
        {
            ApkInfoForm form = (ApkInfoForm)o_;
            bool one = type == FormShowType.OneIPAInstalling;
            // the layout's heights: the large part 300, the grid part 374, the whole window 827
            form.tlpMain.RowStyles[0].Height = one ? 300 : 0;
            form.tlpMain.RowStyles[1].Height = one ? 0 : 374;
            form.ClientSize = new Size(form.ClientSize.Width, 827 - (one ? 374 : 300));
            form.ShowPackageInfo(form.deviceGrid.SelectedRows.Count > 0 ? (PackageInfo)form.deviceGrid.SelectedRows[0].Tag : form.currentPackage, !one);
        }

        // the install workers
        internal static void ResetDeviceView(object o_) { ((ApkInfoForm)o_).StartInstallThread(); }
        internal static void SetLoadingState(object o_, bool value) { ((ApkInfoForm)o_).SetDeviceButtonsEnabled(value); }
        internal static void ResetInstallState(object o_)
        {
            ApkInfoForm form = (ApkInfoForm)o_;
            form.OnUI(() => { if (form.isInstalling) { form.pendingInstalls = CloseCountdownSeconds; form.TimerCloseForm.Start(); } });
        }
        internal static ThreadState GetThreadState(Thread thread) { return thread.ThreadState; }
        internal static void StartThread(Thread thread) { thread.Start(); }
        internal static int GetQueueCount(Queue<DataGridViewRow> queue) { return queue.Count; }
        internal static void ClearLastProjectError() { ProjectData.ClearProjectError(); }
        internal static object GetMainFormInstance() { return InstallerMainForm.Instance(); }
        internal static void SetMainStatusBarText(object host, object text) { ((InstallerMainForm)host).StatusText = (string)text; }

        // the phone
        internal static void StartDeviceListening(AndroidDeviceMonitor monitor) { monitor.StartListen(); }
        internal static bool IsDeviceConnected(AndroidDevice device) { return device.IsConnected; }
        internal static bool CanInstallToDevice(AndroidDevice device) { return device.IsConnected; }
        internal static bool CheckDeviceCompatibility(object o_, AndroidDevice device) { return CanInstallToDevice(device); }
        internal static object GetDeviceName(AndroidDevice device) { return device.DeviceName; }
        internal static object GetProductType(AndroidDevice device) { return device.ProductType; }
        internal static object GetProductVersion(AndroidDevice device) { return device.ProductVersion; }
        internal static object GetSerialNumber(AndroidDevice device) { return device.SerialNumber; }
        internal static object GetDeviceIdentifier(iPhoneDevice device) { return device.Identifier; }
        internal static bool IsJailbroken(iPhoneDevice device) { return device.Jailbreaked; }
        internal static void CreateDeviceDirectory(iPhoneDevice device, string path) { device.CheckFolderByAFC(path); }

        // the package
        internal static object GetPackageName(PackageInfo package) { return package.Name; }
        internal static object GetFileSizeDisplay(PackageInfo package) { return package.FileSizeDisplay; }
        internal static object GetPackageGenreId(PackageInfo package) { return package.GenreId; }
        internal static object GetAppleId(PackageInfo package) { return package.AppleId; }
        internal static object GetArtistName(PackageInfo package) { return package.ArtistName; }
        internal static UIDeviceFamily GetPackageDeviceFamily(PackageInfo package) { return package.UIDeviceFamily; }
        internal static object GetMinimumOsVersion(PackageInfo package) { return package.MinimumOSVersion; }
        internal static object GetAppIconUrl(PackageInfo package) { return package.AppIconUrl; }
        internal static object GetITunesArtwork(PackageInfo package) { return package.iTunesArtwork; }
        internal static void SetAppIconOriginal(PackageInfo package, Image image) { package.AppIconOriginal = image; }
        internal static void SetPackagePath(PackageInfo package, string path) { package.PackagePath = path; }
        internal static object GetPermissionDescription(object permission) { return global::Android.AndroidAppPermissionTranslator.PermissonDesp((string)permission); }
        internal static object GetSoftManageDb() { return SoftManageDB.GetInstance(); }
        internal static object GetGenreTextById(SoftManageDB db, object genreId, string language) { return db.Get_GenreText_by_GenreId((string)genreId, language); }
        internal static object GetLanguageString(LanguageInterface language, string key) { return language.GetString(key); }

        // files and pictures
        internal static bool FileExists(object path) { return File.Exists((string)path); }
        internal static object LoadPngImage(object path) { return iPhonePNG.ImageFromFile((string)path); }
        internal static object GetThumbnail(Image image, Size size) { return Utility.GetThumbnail(image, size); }
        internal static void OpenExplorerPath(string path) { Common.OpenExplorer(path); }
        internal static object GetInstallFailedUrl() { return WebUrl.PageHelp; }
        internal static object GetInstallWaitingText() { return My.Resources.Resources.PkgInstall_InstallWaiting; }
        internal static object GetLoadingText() { return My.Resources.Resources.PkgInstall_InstallWaiting; }
        internal static object GetUsbText() { return My.Resources.Resources.PkgInstall_IconiPhone; }
        internal static object GetPkgInstallProgressResource() { return My.Resources.Resources.app_progress_value; }
        internal static object GetPkgInstallHelpText() { return My.Resources.Resources.PkgInstall_Help; }
        internal static object GetButtonImage() { return My.Resources.Resources.btn_4_blue; }
        internal static object GetIphoneIconResource() { return My.Resources.Resources.PkgInstall_IconiPhone; }
        internal static object GetNoAppIcon() { return My.Resources.Resources.app_icon_noapp; }
        internal static object GetMinButtonResource() { return My.Resources.Resources.btn_min; }

        // texts
        internal static object FormatString(object first, object second) { return string.Concat(first, second); }
        internal static object ConcatStrings(object first, object second) { return string.Concat((string)first, (string)second); }
        internal static object ConcatFourStrings(object a, object b, object c, object d) { return string.Concat((string)a, (string)b, (string)c, (string)d); }
        internal static int CompareStrings(object left, object right, bool textCompare) { return Operators.CompareString((string)left, (string)right, textCompare); }
        internal static object CompareVersionStrings(string first, string second) { return VersionCompare.CompareVersion(first, second); }
        internal static bool IsNullOrEmptyText(object text) { return string.IsNullOrEmpty((string)text); }
        internal static int GetStringLength(object text) { return ((string)text).Length; }
        internal static bool ContainsText(string text, string value) { return text.Contains(value); }
        internal static int IndexOfText(string text, string value) { return text.IndexOf(value); }
        internal static int IndexOfTextFrom(string text, string value, int start) { return text.IndexOf(value, start); }
        internal static object SubstringRange(string text, int start, int length) { return text.Substring(start, length); }
        internal static object SubstringFrom(string text, int start) { return text.Substring(start); }
        internal static object ToLowerText(object text) { return ((string)text).ToLower(); }
        internal static object InvokeStringHelper(string text, string key) { return ExtractValueAfterKey(text, key); }
    }
}
