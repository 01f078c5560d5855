using System;
using System.Collections.Generic;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Device;

namespace quameVik.PkgInstaller
{
    /// <summary>
    /// The iPhone package window: it lists the packages it is given, shows the connected iPhones
    /// and iPads as buttons, and installs every listed package onto the device whose button is
    /// clicked. This piece holds its state, its start, its handlers and its one-line helpers.
    /// </summary>
    public partial class PkgInfoForm : tbBaseGuiForm
    {
        private delegate void RefreshCallback();
        private delegate void ConnectionChangedHandler(object sender, ConnectionChangedEventArgs e);
        private delegate void InstallProgressDelegate(object sender, InstallApplicationEventArgs e);
        private delegate void DataTransferDelegate(DataTransferEventArgs e);

        /// <summary>What a package row shows: a step of its install or its result.</summary>
        private enum RowStage
        {
            Downloading,
            cancelDownloading,
            Install,
            CancelInstalling,
            InstallSuccess,
            InstallFailed
        }

        /// <summary>SHCNF_IDLIST | SHCNF_FLUSHNOWAIT: the shell is told at once and not waited for.</summary>
        private const int ShellNotifyFlags = 0x3000;

        private readonly MobileDeviceManager deviceManager = MobileDeviceManager.Instance();
        private readonly List<iPhoneDevice> devices = new List<iPhoneDevice>();
        private readonly Queue<iPhoneDevice> pendingDevices = new Queue<iPhoneDevice>();
        private readonly Queue<DataGridViewRow> pendingRows = new Queue<DataGridViewRow>();
        /// <summary>The devices that took every package.</summary>
        private readonly List<string> installedIdentifiers = new List<string>();
        private readonly HashSet<string> preparedDevices = new HashSet<string>();
        private iPhoneDevice currentDevice;
        private PackageInfo currentPackage;
        private tbDataGridViewRow currentRow;
        private int currentRowIndex = -1;
        private Thread workerThread;
        private Thread workerThread2;
        private bool isFinished;
        /// <summary>Set when an install on a device starts; cleared by a package that fails.</summary>
        private bool isInstalling;
        private int lastProgressPercent;
        private int bytesTransferred;
        private int totalFileCount;
        /// <summary>How wide (in characters, a wide one counting two) a device button's text may be.</summary>
        private readonly int formatWidth = 20;
        private readonly Size buttonSize;

        public PkgInfoForm()
        {
            InitializeComponent();
            buttonSize = btnDevice1.Size;
        }

        /// <summary>
        /// Logs what goes wrong, registers the package types, lists the packages of the command
        /// line and starts looking for devices.
        /// </summary>
        private void PkgInfoForm_Load(object sender, EventArgs e)
        {
            AddThreadExceptionHandler(new ThreadExceptionEventHandler(OnThreadException));
            ((AppDomain)GetCurrentAppDomain()).UnhandledException += new UnhandledExceptionEventHandler(OnUnhandledException);
            ApplyBaseFormInterface(this);
            SetFormFlag(this, false);
            string[] args = Environment.GetCommandLineArgs();
            for (int i = 1; i < args.Length; i++)
            {
                if (IsPackageSupported(this, args[i]))
                {
                    LoadPackageInfo(args[i]);
                }
            }
            RefreshDeviceButtons();
            StartTimer(TimerLoadingDevice);
            UpdateConnectionListener();
        }

        /// <summary>
        /// A package handed on by a second start of the program: it is listed, and installed at
        /// once on the device that the last install went to.
        /// </summary>
        public void ProcessAutoInstallArgs(string packagePath)
        {
            if (InvokeRequired)
            {
                Invoke(new Action<string>(ProcessAutoInstallArgs), packagePath);
                return;
            }
            if (IsPackageSupported(this, packagePath))
            {
                LoadPackageInfo(packagePath);
                EnsureWorkerRunning();
                Activate();
            }
        }

        private void OnThreadException(object sender, ThreadExceptionEventArgs e)
        {
            LogFormException(GetExceptionText(e.Exception));
        }

        private void OnUnhandledException(object sender, UnhandledExceptionEventArgs e)
        {
            LogFormException(e.ExceptionObject.ToString());
        }

        /// <summary>A device's button or its entry in the chooser: every listed package goes onto that device.</summary>
        private void btnDevice_Click(object sender, EventArgs e)
        {
            iPhoneDevice device = (iPhoneDevice)(sender is ToolStripItem ? ((ToolStripItem)sender).Tag : ((Control)sender).Tag);
            if (device != null && device.IsConnected)
            {
                isInstalling = true;
                pendingDevices.Enqueue(device);
                StartRefreshThread();
            }
        }

        /// <summary>The chooser of btnDevice2 when more than two devices are connected: the devices after the first.</summary>
        private void PkgInfoForm_Click(object sender, EventArgs e)
        {
            menuDevice.Items.Clear();
            for (int i = 1; i < devices.Count; i++)
            {
                ToolStripItem item = menuDevice.Items.Add((string)GetDeviceName(devices[i]), null, new EventHandler(btnDevice_Click));
                item.Tag = devices[i];
                item.Enabled = devices[i].IsUSBMode;
            }
            menuDevice.Show(btnDevice2, new Point(10, btnDevice2.Height));
        }

        private void btn_close_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void btn_minimize_Click(object sender, EventArgs e)
        {
            WindowState = FormWindowState.Minimized;
        }

        private void lblHome_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Common.OpenExplorer(WebUrl.PageHome);
        }

        private void lblHelp_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Common.OpenExplorer(WebUrl.PageHelp);
        }

        /// <summary>The selected package shows its details.</summary>
        private void packageGrid_SelectionChanged(object sender, EventArgs e)
        {
            if (packageGrid.SelectedRows.Count > 0)
            {
                ShowPackageInfo((PackageInfo)packageGrid.SelectedRows[0].Tag);
            }
        }

        /// <summary>The first search for devices is over: the buttons show what was found.</summary>
        private void TimerLoadingDevice_Tick(object sender, EventArgs e)
        {
            TimerLoadingDevice.Stop();
            RefreshDeviceButtons();
        }

        /// <summary>The line that tells of the search for devices shows while no device is there.</summary>
        private void RefreshLoadingState()
        {
            pbLoadingDevice.Visible = lblLoadingDevice.Visible = devices.Count == 0;
        }

        /// <summary>Stand-in for shell32's SHChangeNotify: there is no Windows shell to tell, so it does nothing.</summary>
        private static void SHChangeNotify(int eventId, int flags, int item1, int item2)
        {
        }

        /// <summary>Runs the action on the window's thread (the install runs on a worker thread).</summary>
        private void OnWindowThread(Action action)
        {
            if (InvokeRequired)
            {
                Invoke(action);
            }
            else
            {
                action();
            }
        }

        private void SetDeviceButtonsEnabled(bool enabled)
        {
            OnWindowThread(() => btnDevice1.Enabled = btnDevice2.Enabled = enabled);
        }

        /// <summary>Every package row starts again as waiting, before the packages go onto a device.</summary>
        private void SetRowsWaitingForInstall()
        {
            OnWindowThread(() =>
            {
                foreach (DataGridViewRow row in packageGrid.Rows)
                {
                    row.Cells[colStatus.Index].Value = My.Resources.Resources.PkgInstall_InstallWaiting;
                    tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
                    UpdateProgressCell(progressCell, -1, "");
                    progressCell.tbInstallFailedText = "";
                    SetToolTipText(progressCell, "");
                }
            });
        }

        /// <summary>
        /// Before the first install on a device: a jailbroken device with neither an install helper
        /// (ApkInfoForm.CheckAppSyncInstall) nor the system's installer (MobileInstallation) gets the
        /// helper's folder, as ApkInfoForm.ProcessIPhoneDevice makes it.
        /// </summary>
        private void PrepareDevice(iPhoneDevice device)
        {
            if (preparedDevices.Add(device.Identifier) && device.Jailbreaked && !ApkInfoForm.CheckAppSyncInstall(device) && !device.Exists("/System/Library/PrivateFrameworks/MobileInstallation.framework"))
            {
                device.CheckFolderByAFC(ResourceStrings.StringTable.fPWJxQAdM(11964));
            }
        }

        /// <summary>The device the packages go onto; once finished, whether every package went on.</summary>
        private void ShowInstallDevice(iPhoneDevice device, bool finished)
        {
            OnWindowThread(() =>
            {
                lblInstallDeviceInfo.Text = lblInstallDeviceInfo1.Text = device.DeviceName;
                picStatusIcon.Image = !finished ? null : isInstalling ? My.Resources.Resources.ipaInstall_Successed_big : My.Resources.Resources.ipaInstall_installError_big;
            });
        }

        /// <summary>The package about to go onto the device: its details on top.</summary>
        private void ShowInstallingPackage(iPhoneDevice device, PackageInfo package)
        {
            OnWindowThread(() => ShowPackageInfo(package));
        }

        private static void RefreshDeviceButtonsOf(PkgInfoForm form)
        {
            form.RefreshDeviceButtons();
        }

        /// <summary>An iPad app needs an iPad; an iPhone app runs on an iPhone, an iPod touch and an iPad.</summary>
        private static bool IsDeviceSupported(PkgInfoForm form, UIDeviceFamily family, iPhoneDevice device)
        {
            return family != UIDeviceFamily.iPad || device.ProductType.StartsWith("iPad", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>Whether the device's system is at least the package's minimum (either one unknown passes).</summary>
        private static object CheckMinimumVersion(string minimumVersion, iPhoneDevice device)
        {
            return minimumVersion.Length == 0 || device.ProductVersion.Length == 0 || VersionCompare.CompareVersion(minimumVersion, device.ProductVersion) == device.ProductVersion;
        }

        private static object GetIdentifier(PackageInfo package) { return package.Identifier; }
        private static object GetMinimumOSVersion(PackageInfo package) { return package.MinimumOSVersion; }
        private static string GetPackagePath(PackageInfo package) { return package.PackagePath; }
        private static CrakedInfo GetCrakedInfo(PackageInfo package) { return package.CrakedInfo; }
        private static object GetInstallErrorImage() { return My.Resources.Resources.PkgInstall_installError; }
        private static void SetToolTipText(tbDataGridViewProgressCell cell, string text) { cell.ToolTipText = text; }
        private static object GetInstallDeviceInfo1Label(PkgInfoForm form) { return form.lblInstallDeviceInfo1; }
        private static object GetInstallMessageLabel(PkgInfoForm form) { return form.lblInstallMessageRight; }
        private static object GetStatusIcon(PkgInfoForm form) { return form.picStatusIcon; }
        private static object GetPackageProgressBar(PkgInfoForm form) { return form.pbOneIPAProcess; }
        private static void BringControlToFront(object control) { ((Control)control).BringToFront(); }
        private static void HidePicture(PictureBox picture) { picture.Visible = false; }
        private static void ShowPicture(PictureBox picture) { picture.Visible = true; }
        private static long GetErrorCode(InstallApplicationEventArgs e) { return e.ErrorCode; }
        private static object GetErrorMessage(InstallApplicationEventArgs e) { return e.ErrorMsg; }
        private static long GetTransferredSize(DataTransferEventArgs e) { return e.TransSize; }
        private static long GetFileSize(DataTransferEventArgs e) { return e.FileSize; }

        private static bool InstallOnDevice(iPhoneDevice device, string packagePath, InstallApplicationEventHandler installHandler, DataTransferEventHandler transferHandler, object packageInfo, object extractFolder, bool withMetadata)
        {
            return device.InstallApplication(packagePath, installHandler, transferHandler, (PackageInfo)packageInfo, (string)extractFolder, withMetadata);
        }

        /// <summary>A progress of -1 and up is shown (-1: none); a text, when given, is the row's failure.</summary>
        private static void UpdateProgressCell(tbDataGridViewProgressCell cell, int value, string text)
        {
            if (value >= -1) cell.Value = value;
            if (text.Length > 0) cell.tbInstallFailedText = text;
        }
    }
}
