namespace quameVik.PkgInstaller
{
    public partial class PkgInfoForm : quameVik.Components.tbBaseGuiForm
    {
        private System.ComponentModel.IContainer components;
        internal quameVik.Components.tbPictureBox pic_iconLarge;
        internal System.Windows.Forms.Panel pnlTop;
        internal quameVik.Components.tbLabel lblInstallDeviceInfo1;
        internal quameVik.Components.tbControlBar pbOneIPAProcess;
        internal System.Windows.Forms.PictureBox picStatusIcon;
        internal System.Windows.Forms.Label lblMinOSVersionValue1;
        internal System.Windows.Forms.Label lblMinOSVersion1;
        internal System.Windows.Forms.Label lblDeviceTypeValue1;
        internal System.Windows.Forms.Label lblDeviceType1;
        internal System.Windows.Forms.Label lblByerValue1;
        internal System.Windows.Forms.Label lblByer1;
        internal System.Windows.Forms.Label lblArtistNameValue1;
        internal System.Windows.Forms.Label lblArtistName1;
        internal System.Windows.Forms.Label lblTypeValue1;
        internal System.Windows.Forms.Label lblType1;
        internal System.Windows.Forms.Label lblSizeValue1;
        internal System.Windows.Forms.Label lblSize1;
        internal System.Windows.Forms.Label lblVersionValue1;
        internal System.Windows.Forms.Label labIPAName1;
        internal System.Windows.Forms.Label lblVersion1;
        internal System.Windows.Forms.PictureBox pbProgress;
        internal System.Windows.Forms.Label lblInstallMessageRight;
        internal System.Windows.Forms.FlowLayoutPanel flpBottom;
        internal quameVik.Components.tbButton btnDevice1;
        internal quameVik.Components.tbButton btnDevice2;
        internal quameVik.Components.tbButton btnOpenOniTunes;
        internal quameVik.Components.tbButton btn_minimize;
        internal quameVik.Components.tbButton btn_close;
        internal System.Windows.Forms.Panel pnlGridView;
        internal quameVik.Components.tbDataGridView packageGrid;
        internal System.Windows.Forms.DataGridViewImageColumn colStatus;
        internal System.Windows.Forms.DataGridViewTextBoxColumn colName;
        internal System.Windows.Forms.DataGridViewColumn colProgress;
        internal System.Windows.Forms.DataGridViewImageColumn colAction;
        internal System.Windows.Forms.TableLayoutPanel tlpMain;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.Panel lnlGridBackground;
        internal quameVik.Components.tbLabel lblInstallDeviceInfo;
        internal System.Windows.Forms.Label lblMinOSVersionValue;
        internal System.Windows.Forms.Label lblMinOSVersion;
        internal quameVik.Components.tbLabel lblDeviceTypeValue;
        internal System.Windows.Forms.Label lblDeviceType;
        internal System.Windows.Forms.Label lblByerValue;
        internal System.Windows.Forms.Label lblByer;
        internal System.Windows.Forms.Label lblArtistNameValue;
        internal System.Windows.Forms.Label lblArtistName;
        internal System.Windows.Forms.Label lblTypeValue;
        internal System.Windows.Forms.Label lblType;
        internal System.Windows.Forms.Label lblSizeValue;
        internal System.Windows.Forms.Label lblSize;
        internal quameVik.Components.tbLabel lblVersionValue;
        internal quameVik.Components.tbLabel labIPAName;
        internal System.Windows.Forms.Label lblVersion;
        internal System.Windows.Forms.PictureBox pic_iconSmall;
        internal System.Windows.Forms.Panel Panel3;
        internal System.Windows.Forms.PictureBox pbLoadingDevice;
        internal System.Windows.Forms.Label lblLoadingDevice;
        internal System.Windows.Forms.Timer TimerLoadingDevice;
        internal System.Windows.Forms.ContextMenuStrip menuDevice;
        internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem2;
        internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem3;
        internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem4;
        internal System.Windows.Forms.LinkLabel lblHome;
        internal System.Windows.Forms.Label lblClostTime;
        internal System.Windows.Forms.LinkLabel lblHelp;
        internal System.Windows.Forms.PictureBox picHelp;

        protected override void Dispose(bool disposing)
        {
            // A closed window no longer hears of devices: OnConnectionChanged would wait for its handle for ever.
            deviceManager.ConnectionChanged -= new System.EventHandler<quameVik.Device.ConnectionChangedEventArgs>(OnConnectionChanged);
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The window: the package's details and the install progress on top, the list of packages
        /// with the details of the one selected in the middle, the device buttons at the bottom.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.pic_iconLarge = new quameVik.Components.tbPictureBox();
            this.pnlTop = new System.Windows.Forms.Panel();
            this.lblInstallDeviceInfo1 = new quameVik.Components.tbLabel();
            this.pbOneIPAProcess = new quameVik.Components.tbControlBar();
            this.picStatusIcon = new System.Windows.Forms.PictureBox();
            this.lblMinOSVersionValue1 = new System.Windows.Forms.Label();
            this.lblMinOSVersion1 = new System.Windows.Forms.Label();
            this.lblDeviceTypeValue1 = new System.Windows.Forms.Label();
            this.lblDeviceType1 = new System.Windows.Forms.Label();
            this.lblByerValue1 = new System.Windows.Forms.Label();
            this.lblByer1 = new System.Windows.Forms.Label();
            this.lblArtistNameValue1 = new System.Windows.Forms.Label();
            this.lblArtistName1 = new System.Windows.Forms.Label();
            this.lblTypeValue1 = new System.Windows.Forms.Label();
            this.lblType1 = new System.Windows.Forms.Label();
            this.lblSizeValue1 = new System.Windows.Forms.Label();
            this.lblSize1 = new System.Windows.Forms.Label();
            this.lblVersionValue1 = new System.Windows.Forms.Label();
            this.labIPAName1 = new System.Windows.Forms.Label();
            this.lblVersion1 = new System.Windows.Forms.Label();
            this.pbProgress = new System.Windows.Forms.PictureBox();
            this.lblInstallMessageRight = new System.Windows.Forms.Label();
            this.flpBottom = new System.Windows.Forms.FlowLayoutPanel();
            this.btnDevice1 = new quameVik.Components.tbButton();
            this.btnDevice2 = new quameVik.Components.tbButton();
            this.btnOpenOniTunes = new quameVik.Components.tbButton();
            this.btn_minimize = new quameVik.Components.tbButton();
            this.btn_close = new quameVik.Components.tbButton();
            this.pnlGridView = new System.Windows.Forms.Panel();
            this.packageGrid = new quameVik.Components.tbDataGridView();
            this.colStatus = new System.Windows.Forms.DataGridViewImageColumn();
            this.colName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProgress = new System.Windows.Forms.DataGridViewColumn();
            this.colAction = new System.Windows.Forms.DataGridViewImageColumn();
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.lnlGridBackground = new System.Windows.Forms.Panel();
            this.lblInstallDeviceInfo = new quameVik.Components.tbLabel();
            this.lblMinOSVersionValue = new System.Windows.Forms.Label();
            this.lblMinOSVersion = new System.Windows.Forms.Label();
            this.lblDeviceTypeValue = new quameVik.Components.tbLabel();
            this.lblDeviceType = new System.Windows.Forms.Label();
            this.lblByerValue = new System.Windows.Forms.Label();
            this.lblByer = new System.Windows.Forms.Label();
            this.lblArtistNameValue = new System.Windows.Forms.Label();
            this.lblArtistName = new System.Windows.Forms.Label();
            this.lblTypeValue = new System.Windows.Forms.Label();
            this.lblType = new System.Windows.Forms.Label();
            this.lblSizeValue = new System.Windows.Forms.Label();
            this.lblSize = new System.Windows.Forms.Label();
            this.lblVersionValue = new quameVik.Components.tbLabel();
            this.labIPAName = new quameVik.Components.tbLabel();
            this.lblVersion = new System.Windows.Forms.Label();
            this.pic_iconSmall = new System.Windows.Forms.PictureBox();
            this.Panel3 = new System.Windows.Forms.Panel();
            this.pbLoadingDevice = new System.Windows.Forms.PictureBox();
            this.lblLoadingDevice = new System.Windows.Forms.Label();
            this.TimerLoadingDevice = new System.Windows.Forms.Timer(this.components);
            this.menuDevice = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ToolStripMenuItem2 = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem3 = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripMenuItem4 = new System.Windows.Forms.ToolStripMenuItem();
            this.lblHome = new System.Windows.Forms.LinkLabel();
            this.lblClostTime = new System.Windows.Forms.Label();
            this.lblHelp = new System.Windows.Forms.LinkLabel();
            this.picHelp = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pic_iconLarge)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.packageGrid)).BeginInit();
            this.pnlTop.SuspendLayout();
            this.flpBottom.SuspendLayout();
            this.tlpMain.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.lnlGridBackground.SuspendLayout();
            this.pnlGridView.SuspendLayout();
            this.Panel3.SuspendLayout();
            this.menuDevice.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlTop: the package's details, its install state and progress
            // 
            this.pnlTop.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.pnlTop.Controls.Add(this.lblInstallDeviceInfo1);
            this.pnlTop.Controls.Add(this.pbOneIPAProcess);
            this.pnlTop.Controls.Add(this.picStatusIcon);
            this.pnlTop.Controls.Add(this.lblMinOSVersionValue1);
            this.pnlTop.Controls.Add(this.lblMinOSVersion1);
            this.pnlTop.Controls.Add(this.lblDeviceTypeValue1);
            this.pnlTop.Controls.Add(this.lblDeviceType1);
            this.pnlTop.Controls.Add(this.lblByerValue1);
            this.pnlTop.Controls.Add(this.lblByer1);
            this.pnlTop.Controls.Add(this.lblArtistNameValue1);
            this.pnlTop.Controls.Add(this.lblArtistName1);
            this.pnlTop.Controls.Add(this.lblTypeValue1);
            this.pnlTop.Controls.Add(this.lblType1);
            this.pnlTop.Controls.Add(this.lblSizeValue1);
            this.pnlTop.Controls.Add(this.lblSize1);
            this.pnlTop.Controls.Add(this.lblVersionValue1);
            this.pnlTop.Controls.Add(this.labIPAName1);
            this.pnlTop.Controls.Add(this.lblVersion1);
            this.pnlTop.Controls.Add(this.pic_iconLarge);
            this.pnlTop.Controls.Add(this.pbProgress);
            this.pnlTop.Controls.Add(this.lblInstallMessageRight);
            this.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTop.Margin = new System.Windows.Forms.Padding(0);
            this.pnlTop.Name = "pnlTop";
            this.pnlTop.Size = new System.Drawing.Size(628, 300);
            // 
            // pic_iconLarge
            // 
            this.pic_iconLarge.Location = new System.Drawing.Point(39, 41);
            this.pic_iconLarge.Name = "pic_iconLarge";
            this.pic_iconLarge.Size = new System.Drawing.Size(72, 72);
            this.pic_iconLarge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            // 
            // labIPAName1
            // 
            this.labIPAName1.Font = new System.Drawing.Font("Microsoft YaHei", 12F, System.Drawing.FontStyle.Bold);
            this.labIPAName1.Location = new System.Drawing.Point(240, 9);
            this.labIPAName1.Name = "labIPAName1";
            this.labIPAName1.Size = new System.Drawing.Size(370, 24);
            this.labIPAName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // the detail rows: caption on the left, value on the right
            // 
            this.PlaceDetail(this.lblVersion1, "版本号", this.lblVersionValue1, 240, 41, 104, 250);
            this.PlaceDetail(this.lblSize1, "大小", this.lblSizeValue1, 240, 62, 104, 250);
            this.PlaceDetail(this.lblType1, "激活方式", this.lblTypeValue1, 240, 83, 104, 250);
            this.PlaceDetail(this.lblArtistName1, ResourceStrings.StringTable.fPWJxQAdM(1620), this.lblArtistNameValue1, 240, 104, 104, 250);
            this.PlaceDetail(this.lblByer1, "开发者", this.lblByerValue1, 240, 125, 104, 250);
            this.PlaceDetail(this.lblDeviceType1, "激活方式", this.lblDeviceTypeValue1, 240, 146, 104, 250);
            this.PlaceDetail(this.lblMinOSVersion1, "最低系统版本", this.lblMinOSVersionValue1, 240, 167, 104, 250);
            // 
            // picStatusIcon
            // 
            this.picStatusIcon.Location = new System.Drawing.Point(36, 262);
            this.picStatusIcon.Name = "picStatusIcon";
            this.picStatusIcon.Size = new System.Drawing.Size(20, 19);
            this.picStatusIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            // 
            // lblInstallDeviceInfo1
            // 
            this.lblInstallDeviceInfo1.AutoEllipsis = true;
            this.lblInstallDeviceInfo1.Location = new System.Drawing.Point(62, 265);
            this.lblInstallDeviceInfo1.Name = "lblInstallDeviceInfo1";
            this.lblInstallDeviceInfo1.Size = new System.Drawing.Size(360, 14);
            this.lblInstallDeviceInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblInstallMessageRight
            // 
            this.lblInstallMessageRight.Location = new System.Drawing.Point(427, 265);
            this.lblInstallMessageRight.Name = "lblInstallMessageRight";
            this.lblInstallMessageRight.Size = new System.Drawing.Size(193, 14);
            this.lblInstallMessageRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // pbOneIPAProcess
            // 
            this.pbOneIPAProcess.Location = new System.Drawing.Point(39, 283);
            this.pbOneIPAProcess.Name = "pbOneIPAProcess";
            this.pbOneIPAProcess.Size = new System.Drawing.Size(579, 17);
            this.pbOneIPAProcess.tbPlayImage = global::quameVik.PkgInstaller.My.Resources.Resources.app_progress_value;
            this.pbOneIPAProcess.tbShowText = true;
            // 
            // pbProgress: shown over the bar while a step has no percent
            // 
            this.pbProgress.Location = new System.Drawing.Point(39, 283);
            this.pbProgress.Name = "pbProgress";
            this.pbProgress.Size = new System.Drawing.Size(579, 17);
            this.pbProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pbProgress.Visible = false;
            // 
            // tlpMain
            // 
            this.tlpMain.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.tlpMain.ColumnCount = 1;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpMain.Controls.Add(this.pnlTop, 0, 0);
            this.tlpMain.Controls.Add(this.Panel2, 0, 1);
            this.tlpMain.Controls.Add(this.Panel3, 0, 2);
            this.tlpMain.Location = new System.Drawing.Point(1, 32);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.RowCount = 3;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 300F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 374F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 96F));
            this.tlpMain.Size = new System.Drawing.Size(628, 770);
            // 
            // Panel2: the list of packages and the details of the selected one
            // 
            this.Panel2.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.Panel2.Controls.Add(this.lnlGridBackground);
            this.Panel2.Controls.Add(this.lblInstallDeviceInfo);
            this.Panel2.Controls.Add(this.lblMinOSVersionValue);
            this.Panel2.Controls.Add(this.lblMinOSVersion);
            this.Panel2.Controls.Add(this.lblDeviceTypeValue);
            this.Panel2.Controls.Add(this.lblDeviceType);
            this.Panel2.Controls.Add(this.lblByerValue);
            this.Panel2.Controls.Add(this.lblByer);
            this.Panel2.Controls.Add(this.lblArtistNameValue);
            this.Panel2.Controls.Add(this.lblArtistName);
            this.Panel2.Controls.Add(this.lblTypeValue);
            this.Panel2.Controls.Add(this.lblType);
            this.Panel2.Controls.Add(this.lblSizeValue);
            this.Panel2.Controls.Add(this.lblSize);
            this.Panel2.Controls.Add(this.lblVersionValue);
            this.Panel2.Controls.Add(this.labIPAName);
            this.Panel2.Controls.Add(this.lblVersion);
            this.Panel2.Controls.Add(this.pic_iconSmall);
            this.Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel2.Margin = new System.Windows.Forms.Padding(0);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(628, 374);
            // 
            // pic_iconSmall
            // 
            this.pic_iconSmall.Location = new System.Drawing.Point(60, 2);
            this.pic_iconSmall.Name = "pic_iconSmall";
            this.pic_iconSmall.Size = new System.Drawing.Size(72, 72);
            this.pic_iconSmall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            // 
            // labIPAName
            // 
            this.labIPAName.Font = new System.Drawing.Font("Microsoft YaHei", 12F, System.Drawing.FontStyle.Bold);
            this.labIPAName.Location = new System.Drawing.Point(0, 83);
            this.labIPAName.Name = "labIPAName";
            this.labIPAName.Size = new System.Drawing.Size(190, 20);
            this.labIPAName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.labIPAName.tbAutoEllipsis = true;
            // 
            // the detail rows of the selected package
            // 
            this.PlaceDetail(this.lblVersion, ResourceStrings.StringTable.fPWJxQAdM(3760), this.lblVersionValue, 0, 112, 80, 110);
            this.PlaceDetail(this.lblSize, ResourceStrings.StringTable.fPWJxQAdM(3640), this.lblSizeValue, 0, 134, 80, 110);
            this.PlaceDetail(this.lblType, ResourceStrings.StringTable.fPWJxQAdM(3564), this.lblTypeValue, 0, 156, 80, 110);
            this.PlaceDetail(this.lblArtistName, ResourceStrings.StringTable.fPWJxQAdM(3486), this.lblArtistNameValue, 0, 178, 80, 110);
            this.PlaceDetail(this.lblByer, ResourceStrings.StringTable.fPWJxQAdM(3384), this.lblByerValue, 0, 200, 80, 110);
            this.PlaceDetail(this.lblDeviceType, "设备类型", this.lblDeviceTypeValue, 0, 222, 80, 110);
            this.PlaceDetail(this.lblMinOSVersion, "最低系统版本", this.lblMinOSVersionValue, 0, 244, 80, 110);
            // 
            // lblInstallDeviceInfo
            // 
            this.lblInstallDeviceInfo.AutoEllipsis = true;
            this.lblInstallDeviceInfo.Location = new System.Drawing.Point(5, 300);
            this.lblInstallDeviceInfo.Name = "lblInstallDeviceInfo";
            this.lblInstallDeviceInfo.Size = new System.Drawing.Size(185, 16);
            // 
            // lnlGridBackground: a one-pixel frame around the list
            // 
            this.lnlGridBackground.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lnlGridBackground.BackColor = System.Drawing.Color.Silver;
            this.lnlGridBackground.Controls.Add(this.pnlGridView);
            this.lnlGridBackground.Location = new System.Drawing.Point(192, 2);
            this.lnlGridBackground.Name = "lnlGridBackground";
            this.lnlGridBackground.Size = new System.Drawing.Size(426, 365);
            // 
            // pnlGridView
            // 
            this.pnlGridView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlGridView.BackColor = System.Drawing.Color.White;
            this.pnlGridView.Controls.Add(this.packageGrid);
            this.pnlGridView.Location = new System.Drawing.Point(1, 1);
            this.pnlGridView.Name = "pnlGridView";
            this.pnlGridView.Size = new System.Drawing.Size(424, 363);
            // 
            // packageGrid: status, name and version, progress, action
            // 
            this.packageGrid.AllowUserToAddRows = false;
            this.packageGrid.AllowUserToDeleteRows = false;
            this.packageGrid.AllowUserToResizeRows = false;
            this.packageGrid.BackgroundColor = System.Drawing.Color.White;
            this.packageGrid.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.packageGrid.ColumnHeadersVisible = false;
            this.packageGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colStatus,
            this.colName,
            this.colProgress,
            this.colAction});
            this.packageGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.packageGrid.MultiSelect = false;
            this.packageGrid.Name = "packageGrid";
            this.packageGrid.ReadOnly = true;
            this.packageGrid.RowHeadersVisible = false;
            this.packageGrid.RowTemplate.Height = 30;
            this.packageGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.colStatus.Name = "colStatus";
            this.colStatus.Width = 30;
            this.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colName.Name = "colName";
            this.colProgress.CellTemplate = new quameVik.Components.tbDataGridViewProgressCell();
            this.colProgress.Name = "colProgress";
            this.colProgress.Width = 150;
            this.colAction.Name = "colAction";
            this.colAction.Width = 30;
            // 
            // Panel3: the device buttons and the device search
            // 
            this.Panel3.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.Panel3.Controls.Add(this.pbLoadingDevice);
            this.Panel3.Controls.Add(this.lblLoadingDevice);
            this.Panel3.Controls.Add(this.btnOpenOniTunes);
            this.Panel3.Controls.Add(this.flpBottom);
            this.Panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel3.Margin = new System.Windows.Forms.Padding(0);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(628, 96);
            // 
            // flpBottom
            // 
            this.flpBottom.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.flpBottom.Controls.Add(this.btnDevice1);
            this.flpBottom.Controls.Add(this.btnDevice2);
            this.flpBottom.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpBottom.Location = new System.Drawing.Point(154, 4);
            this.flpBottom.Name = "flpBottom";
            this.flpBottom.Size = new System.Drawing.Size(467, 34);
            // 
            // btnDevice1, btnDevice2: install onto a device, or (btnDevice2) choose among more
            // 
            this.PlaceDeviceButton(this.btnDevice1, "btnDevice1");
            this.PlaceDeviceButton(this.btnDevice2, "btnDevice2");
            // 
            // btnOpenOniTunes
            // 
            this.btnOpenOniTunes.Location = new System.Drawing.Point(15, 7);
            this.btnOpenOniTunes.Name = "btnOpenOniTunes";
            this.btnOpenOniTunes.Size = new System.Drawing.Size(117, 27);
            this.btnOpenOniTunes.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_4_white;
            this.btnOpenOniTunes.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.btnOpenOniTunes.Visible = false;
            // 
            // pbLoadingDevice, lblLoadingDevice: the search for connected devices
            // 
            this.pbLoadingDevice.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.pbLoadingDevice.Location = new System.Drawing.Point(376, 10);
            this.pbLoadingDevice.Name = "pbLoadingDevice";
            this.pbLoadingDevice.Size = new System.Drawing.Size(22, 22);
            this.pbLoadingDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.lblLoadingDevice.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblLoadingDevice.AutoSize = true;
            this.lblLoadingDevice.Location = new System.Drawing.Point(400, 15);
            this.lblLoadingDevice.Name = "lblLoadingDevice";
            this.lblLoadingDevice.Text = "搜索已连接的 iOS 设备";
            // 
            // TimerLoadingDevice
            // 
            this.TimerLoadingDevice.Interval = 1000;
            // 
            // menuDevice: the devices beyond the first, when more than two are connected
            // 
            this.menuDevice.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem2,
            this.ToolStripMenuItem3,
            this.ToolStripMenuItem4});
            this.menuDevice.Name = "menuDevice";
            this.ToolStripMenuItem2.Name = "ToolStripMenuItem2";
            this.ToolStripMenuItem2.Text = "设备ID";
            this.ToolStripMenuItem3.Name = "ToolStripMenuItem3";
            this.ToolStripMenuItem3.Text = "无设备";
            this.ToolStripMenuItem4.Name = "ToolStripMenuItem4";
            this.ToolStripMenuItem4.Text = "刷新设备";
            // 
            // btn_minimize, btn_close
            // 
            this.btn_minimize.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_minimize.Location = new System.Drawing.Point(574, 0);
            this.btn_minimize.Name = "btn_minimize";
            this.btn_minimize.TabStop = false;
            this.btn_minimize.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_min;
            this.btn_minimize.tbBackgroundImageState = quameVik.Components.ImageState.ThreeState;
            this.btn_minimize.tbAutoSize = true;
            this.btn_close.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_close.Location = new System.Drawing.Point(602, 0);
            this.btn_close.Name = "btn_close";
            this.btn_close.TabStop = false;
            this.btn_close.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_close;
            this.btn_close.tbBackgroundImageState = quameVik.Components.ImageState.ThreeState;
            this.btn_close.tbAutoSize = true;
            // 
            // lblHome, lblHelp, picHelp: the links in the title bar
            // 
            this.lblHome.AutoSize = true;
            this.lblHome.BackColor = System.Drawing.Color.Transparent;
            this.lblHome.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline;
            this.lblHome.LinkColor = System.Drawing.Color.White;
            this.lblHome.Location = new System.Drawing.Point(480, 10);
            this.lblHome.Name = "lblHome";
            this.lblHome.Visible = false;
            this.lblHelp.AutoSize = true;
            this.lblHelp.BackColor = System.Drawing.Color.Transparent;
            this.lblHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline;
            this.lblHelp.LinkColor = System.Drawing.Color.White;
            this.lblHelp.Location = new System.Drawing.Point(512, 9);
            this.lblHelp.Name = "lblHelp";
            this.lblHelp.Text = "帮助中心";
            this.lblHelp.Visible = false;
            this.picHelp.BackColor = System.Drawing.Color.Transparent;
            this.picHelp.BackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_Help;
            this.picHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picHelp.Location = new System.Drawing.Point(496, 5);
            this.picHelp.Name = "picHelp";
            this.picHelp.Size = new System.Drawing.Size(19, 20);
            this.picHelp.Visible = false;
            // 
            // lblClostTime: the countdown before the window closes itself
            // 
            this.lblClostTime.BackColor = System.Drawing.Color.Transparent;
            this.lblClostTime.Location = new System.Drawing.Point(30, 805);
            this.lblClostTime.Name = "lblClostTime";
            this.lblClostTime.Size = new System.Drawing.Size(580, 16);
            this.lblClostTime.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // PkgInfoForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.Color.FromArgb(233, 237, 243);
            this.ClientSize = new System.Drawing.Size(630, 827);
            this.Controls.Add(this.picHelp);
            this.Controls.Add(this.lblHelp);
            this.Controls.Add(this.lblClostTime);
            this.Controls.Add(this.tlpMain);
            this.Controls.Add(this.lblHome);
            this.Controls.Add(this.btn_minimize);
            this.Controls.Add(this.btn_close);
            this.Font = new System.Drawing.Font("Microsoft YaHei", 9F);
            this.MaximizeBox = false;
            this.Name = "PkgInfoForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.tbGuiBackground = global::quameVik.PkgInstaller.My.Resources.Resources.frm_bg_state;
            this.tbFilletRadius = 5;
            this.tbShowTitleOnForm = true;
            this.btn_minimize.Click += new System.EventHandler(this.btn_minimize_Click);
            this.btn_close.Click += new System.EventHandler(this.btn_close_Click);
            this.lblHome.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lblHome_LinkClicked);
            this.lblHelp.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lblHelp_LinkClicked);
            this.packageGrid.SelectionChanged += new System.EventHandler(this.packageGrid_SelectionChanged);
            this.TimerLoadingDevice.Tick += new System.EventHandler(this.TimerLoadingDevice_Tick);
            this.Load += new System.EventHandler(this.PkgInfoForm_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pic_iconLarge)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.packageGrid)).EndInit();
            this.pnlTop.ResumeLayout(false);
            this.flpBottom.ResumeLayout(false);
            this.tlpMain.ResumeLayout(false);
            this.Panel2.ResumeLayout(false);
            this.lnlGridBackground.ResumeLayout(false);
            this.pnlGridView.ResumeLayout(false);
            this.Panel3.ResumeLayout(false);
            this.Panel3.PerformLayout();
            this.menuDevice.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// A detail row: the caption at (x, y), right-aligned, and its value beside it; both 20 pixels high, as under
        /// Mono a label lower than a line that holds a Chinese character shows no text at all.
        /// </summary>
        private void PlaceDetail(System.Windows.Forms.Label caption, string text, System.Windows.Forms.Label value, int x, int y, int captionWidth, int valueWidth)
        {
            caption.Location = new System.Drawing.Point(x, y);
            caption.Size = new System.Drawing.Size(captionWidth, 20);
            caption.Text = text;
            caption.TextAlign = System.Drawing.ContentAlignment.TopRight;
            value.Location = new System.Drawing.Point(x + captionWidth + 6, y);
            value.Size = new System.Drawing.Size(valueWidth - 6, 20);
            value.AutoEllipsis = true;
        }

        private void PlaceDeviceButton(quameVik.Components.tbButton button, string name)
        {
            button.Margin = new System.Windows.Forms.Padding(5, 3, 3, 3);
            button.Name = name;
            button.Padding = new System.Windows.Forms.Padding(8, 1, 0, 0);
            button.Size = new System.Drawing.Size(139, 27);
            button.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_4_blue;
            button.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            button.tbIconImage = global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_IconiPhone;
            button.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            button.tbTextColor = System.Drawing.Color.White;
            button.tbTextColorDisable = System.Drawing.Color.White;
            button.tbTextColorDown = System.Drawing.Color.White;
            button.tbTextColorHover = System.Drawing.Color.White;
            button.Visible = false;
        }
    }
}
