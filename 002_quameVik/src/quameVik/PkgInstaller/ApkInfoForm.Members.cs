using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;
using Timer = System.Windows.Forms.Timer;

namespace quameVik.PkgInstaller
{
    /// <summary>
    /// The Android installer window: the packages given to it (one shown large with its details, or
    /// several in a grid), the phones adb lists as buttons, and the install of every package onto the
    /// phone whose button is clicked, to the SD card or the phone's memory as the radio buttons say.
    /// When all went well it closes after a short countdown.
    /// </summary>
    public partial class ApkInfoForm
    {
        /// <summary>One package shown large (also while it installs), or several in the grid.</summary>
        internal enum FormShowType
        {
            OneIPAInstalling,
            MultiIPAInstalling
        }

        private delegate void ApkInstallCallback(AndroidDevice device, bool finished);
        private delegate void DeviceChangedHandler(object sender, AndroidDeviceEventArgs e);
        private delegate void DeviceListedHandler(object sender, AndroidUsbEventArgs e);
        private delegate void RefreshHandler();

        // SHCNE_ASSOCCHANGED and SHCNF_FLUSHNOWAIT of the Windows shell.
        internal const int AssocChangedEvent = 0x08000000;
        internal const int FlushNoWaitFlag = 0x3000;
        private const int CloseCountdownSeconds = 5;

        private IContainer components;
        internal ContextMenuStrip menuDevice;
        internal FlowLayoutPanel flpBottom;
        internal GroupBox gpbPermission, grpPermissionSin;
        internal Label labIPAName1, lblAppPermissionMul, lblArtistName, lblArtistName1, lblArtistNameValue, lblArtistNameValue1,
            lblByer, lblByer1, lblByerValue, lblByerValue1, lblClostTime, lblDeviceType, lblDeviceType1, lblDeviceTypeValue1,
            lblInstallLocation, lblInstallLocationMul, lblInstallMessageRight, lblLoadingDevice, lblMinOSVersion, lblMinOSVersion1,
            lblMinOSVersionValue, lblMinOSVersionValue1, lblPermissionDetailGroupHeader, lblShowPermission, lblSize, lblSize1,
            lblSizeValue, lblSizeValue1, lblType, lblType1, lblTypeValue, lblTypeValue1, lblVersion, lblVersion1, lblVersionValue1;
        internal LinkLabel lblHelp, lblHome, lblPermissionDetail, lblPermissionDetailMul;
        internal Panel Panel2, Panel3, lnlGridBackground, pnlGridView, pnlTop;
        internal PictureBox pbLoadingDevice, pbProgress, picHelp, picStatusIcon, pic_iconSmall;
        internal TableLayoutPanel tlpMain;
        internal Timer TimerCloseForm, TimerLoadingDevice;
        internal ToolStripMenuItem ToolStripMenuItem2, ToolStripMenuItem3, ToolStripMenuItem4;
        internal tbButton btnDevice1, btnDevice2, btnOpenOniTunes, btn_close, btn_minimize;
        internal tbControlBar pbOneIPAProcess;
        internal tbLabel labIPAName, lblDeviceTypeValue, lblInstallDeviceInfo, lblInstallDeviceInfo1, lblVersionValue;
        internal tbPictureBox pic_iconLarge;
        internal tbRadioButton rbInstallOnSystem, rdbSDCard, rdbSDMul, rdbSysMul;
        internal tbRichTextBox txtPermission, txtPermissionMul;

        /// <summary>The packages: status picture, name and version, install progress, action picture; a row's Tag is its PackageInfo.</summary>
        internal tbDataGridView deviceGrid;
        internal readonly List<AndroidDevice> connectedDevices = new List<AndroidDevice>();
        private readonly Dictionary<string, bool> checkedDevices = new Dictionary<string, bool>();
        private readonly Queue<AndroidDevice> installQueue = new Queue<AndroidDevice>();
        private readonly Queue<DataGridViewRow> pendingRows = new Queue<DataGridViewRow>();
        private readonly List<string> deviceNames = new List<string>();
        private AndroidDevice currentDevice;
        private int currentDeviceIndex = -1;
        private PackageInfo currentPackage;
        internal Thread installThread, rowThread;
        private bool processingDone, hasRowErrors, isInstalling, iosInstallPending;
        private int pendingTicks, pendingInstalls;
        private int textWidth = 20;
        private Size _FuncBottomProBtnSize = new Size(140, 27);

        public ApkInfoForm()
        {
            InitializeComponent();
            deviceGrid = new tbDataGridView
            {
                Dock = DockStyle.Fill, BackgroundColor = Color.White, BorderStyle = BorderStyle.None, ReadOnly = true,
                AllowUserToAddRows = false, AllowUserToDeleteRows = false, AllowUserToResizeRows = false, RowHeadersVisible = false,
                ColumnHeadersVisible = false, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect
            };
            deviceGrid.RowTemplate.Height = 30;
            deviceGrid.Columns.Add(new DataGridViewImageColumn { Width = 30 });
            deviceGrid.Columns.Add(new DataGridViewTextBoxColumn { AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill });
            deviceGrid.Columns.Add(new DataGridViewColumn(new tbDataGridViewProgressCell()) { Width = 150 });
            deviceGrid.Columns.Add(new DataGridViewImageColumn { Width = 30 });
            pnlGridView.Controls.Add(deviceGrid);
            InstallerMainForm.Instance().StatusLabel = lblClostTime;

            Load += OnFormLoad;
            TimerLoadingDevice.Tick += OnLoadingTimerTick;
            TimerCloseForm.Tick += OnCountdownTick;
            lblHome.LinkClicked += OpenHomePage;
            lblHelp.LinkClicked += OnOpenFolderLinkClicked;
            btnOpenOniTunes.Click += OpenAppFolderFile;
            btn_close.Click += (sender, e) => Close();
            btn_minimize.Click += (sender, e) => WindowState = FormWindowState.Minimized;
            lblPermissionDetail.LinkClicked += (sender, e) => grpPermissionSin.Visible = !grpPermissionSin.Visible;
            lblPermissionDetailMul.LinkClicked += (sender, e) => gpbPermission.Visible = !gpbPermission.Visible;
            deviceGrid.SelectionChanged += (sender, e) =>
            {
                if (deviceGrid.SelectedRows.Count > 0 && deviceGrid.SelectedRows[0].Tag != null)
                    ShowPackageInfo((PackageInfo)deviceGrid.SelectedRows[0].Tag, true);
            };
            FitLabels(this);
        }

        /// <summary>
        /// Under Mono a label lower than its line shows no text at all, and the layout's labels are
        /// only as tall as their font; each lower label is given the height of a line that holds a
        /// Chinese character (the tallest the window shows).
        /// </summary>
        private static void FitLabels(Control parent)
        {
            foreach (Control control in parent.Controls)
            {
                if (control is Label)
                    control.Height = Math.Max(control.Height, TextRenderer.MeasureText("国", control.Font).Height);
                FitLabels(control);
            }
        }

        /// <summary>A closed window no longer hears of the phones.</summary>
        protected override void Dispose(bool disposing)
        {
            AndroidDeviceMonitor.Instance().DeviceConnected -= OnDeviceConnected;
            AndroidDeviceMonitor.Instance().DeviceListed -= OnDeviceListed;
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>Shows the packages named on the command line and starts looking for phones.</summary>
        private void OnFormLoad(object sender, EventArgs e)
        {
            // The layout puts the title buttons beyond the window's right edge; they go to its top right corner.
            btn_close.Left = ClientSize.Width - btn_close.Width;
            btn_minimize.Left = btn_close.Left - btn_minimize.Width;
            string[] args = Environment.GetCommandLineArgs();
            for (int i = 1; i < args.Length; i++)
                LoadPackageInfo(args[i]);
            ShowFormByType(this, deviceGrid.Rows.Count <= 1 ? FormShowType.OneIPAInstalling : FormShowType.MultiIPAInstalling);
            ResetDeviceButtons();
            BindDeviceEvents();
            TimerLoadingDevice.Start();
        }

        /// <summary>
        /// A package handed on by a second start of the program: it joins the list (the window no
        /// longer counts down to closing), and once an install has run it is installed on the same phone.
        /// </summary>
        public void ProcessAutoInstallArgs(string path)
        {
            if (InvokeRequired)
            {
                Invoke(new Action<string>(ProcessAutoInstallArgs), path);
                return;
            }
            TimerCloseForm.Stop();
            SetMainStatusBarText(GetMainFormInstance(), "");
            LoadPackageInfo(path);
            ShowFormByType(this, deviceGrid.Rows.Count <= 1 ? FormShowType.OneIPAInstalling : FormShowType.MultiIPAInstalling);
            if (IsApkFile(path))
                StartRowThread();
            Activate();
        }

        /// <summary>Installs one row's package on the phone, and the row says how it went.</summary>
        internal bool InstallPackageRow(DataGridViewRow row, AndroidDevice device)
        {
            PackageInfo package = (PackageInfo)row.Tag;
            if (package == null || package.PackagePath.Length == 0)
                return true;
            tbDataGridViewProgressCell cell = (tbDataGridViewProgressCell)row.Cells[2];
            OnUI(() => cell.tbIsWaiting = pbOneIPAProcess.tbIsWaiting = true);
            bool onSDCard = deviceGrid.Rows.Count <= 1 ? rdbSDCard.Checked : rdbSDMul.Checked;
            bool success = IsDeviceSupported(package.UIDeviceFamily, device) && (bool)CheckMinimumVersion(package.MinimumOSVersion, device)
                && device.InstallApplication(package.PackagePath, onSDCard);
            OnUI(() =>
            {
                cell.tbIsWaiting = pbOneIPAProcess.tbIsWaiting = false;
                UpdateProgressCell(cell, success ? 100 : -1, success ? "" : Language.GetString("安装失败"));
                pbOneIPAProcess.tbPlayValue = success ? 100 : 0;
                row.Cells[0].Value = success ? My.Resources.Resources.PkgInstall_Successed : My.Resources.Resources.PkgInstall_installError;
            });
            isInstalling &= success;
            return success;
        }

        /// <summary>Every row waits for the install that starts on a phone.</summary>
        private void SetRowsWaitingForInstall()
        {
            OnUI(() =>
            {
                foreach (DataGridViewRow row in deviceGrid.Rows)
                {
                    row.Cells[0].Value = GetInstallWaitingText();
                    ((tbDataGridViewProgressCell)row.Cells[2]).tbInstallFailedText = "";
                    UpdateProgressCell((tbDataGridViewProgressCell)row.Cells[2], -1);
                }
            });
        }

        private void SetDeviceButtonsEnabled(bool enabled)
        {
            OnUI(() => btnDevice1.Enabled = btnDevice2.Enabled = enabled);
        }

        /// <summary>The search picture and text are shown while no phone is connected, the phones' buttons after.</summary>
        private void ResetDeviceButtons()
        {
            pbLoadingDevice.Visible = lblLoadingDevice.Visible = connectedDevices.Count == 0;
            flpBottom.Visible = connectedDevices.Count > 0;
        }

        private void OnUI(MethodInvoker action)
        {
            if (InvokeRequired)
                Invoke(action);
            else
                action();
        }

        /// <summary>
        /// Stands in for shell32's SHChangeNotify, which tells the Windows shell that file associations
        /// changed: there is no such shell here, and under Mono the import fails.
        /// </summary>
        internal static void SHChangeNotify(int eventId, int flags, int item1, int item2)
        {
        }
    }
}
