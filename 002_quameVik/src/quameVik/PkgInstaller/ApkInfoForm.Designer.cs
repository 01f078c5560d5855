namespace quameVik.PkgInstaller
{
    public partial class ApkInfoForm : quameVik.Components.tbBaseGuiForm
    {
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ApkInfoForm));
            this.pic_iconLarge = new quameVik.Components.tbPictureBox();
            this.pnlTop = new System.Windows.Forms.Panel();
            this.grpPermissionSin = new System.Windows.Forms.GroupBox();
            this.txtPermission = new quameVik.Components.tbRichTextBox();
            this.lblPermissionDetail = new System.Windows.Forms.LinkLabel();
            this.rdbSDCard = new quameVik.Components.tbRadioButton();
            this.rbInstallOnSystem = new quameVik.Components.tbRadioButton();
            this.lblInstallLocation = new System.Windows.Forms.Label();
            this.lblInstallDeviceInfo1 = new quameVik.Components.tbLabel();
            this.pbOneIPAProcess = new quameVik.Components.tbControlBar();
            this.lblShowPermission = new System.Windows.Forms.Label();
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
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.gpbPermission = new System.Windows.Forms.GroupBox();
            this.lblPermissionDetailGroupHeader = new System.Windows.Forms.Label();
            this.txtPermissionMul = new quameVik.Components.tbRichTextBox();
            this.lblPermissionDetailMul = new System.Windows.Forms.LinkLabel();
            this.lblInstallLocationMul = new System.Windows.Forms.Label();
            this.rdbSDMul = new quameVik.Components.tbRadioButton();
            this.rdbSysMul = new quameVik.Components.tbRadioButton();
            this.lnlGridBackground = new System.Windows.Forms.Panel();
            this.lblInstallDeviceInfo = new quameVik.Components.tbLabel();
            this.lblAppPermissionMul = new System.Windows.Forms.Label();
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
            this.TimerCloseForm = new System.Windows.Forms.Timer(this.components);
            this.lblHelp = new System.Windows.Forms.LinkLabel();
            this.picHelp = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pic_iconLarge)).BeginInit();
            this.pnlTop.SuspendLayout();
            this.grpPermissionSin.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picStatusIcon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pbProgress)).BeginInit();
            this.flpBottom.SuspendLayout();
            this.tlpMain.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.gpbPermission.SuspendLayout();
            this.lnlGridBackground.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pic_iconSmall)).BeginInit();
            this.Panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pbLoadingDevice)).BeginInit();
            this.menuDevice.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picHelp)).BeginInit();
            this.SuspendLayout();
            // 
            // pic_iconLarge
            // 
            this.pic_iconLarge.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.pic_iconLarge.Location = new System.Drawing.Point(39, 41);
            this.pic_iconLarge.Name = "pic_iconLarge";
            this.pic_iconLarge.Size = new System.Drawing.Size(72, 72);
            this.pic_iconLarge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pic_iconLarge.TabIndex = 0;
            this.pic_iconLarge.TabStop = false;
            this.pic_iconLarge.tbAutoSize = false;
            this.pic_iconLarge.tbBackgroundImage = null;
            this.pic_iconLarge.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(368);
            // 
            // pnlTop
            // 
            this.pnlTop.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.pnlTop.Controls.Add(this.grpPermissionSin);
            this.pnlTop.Controls.Add(this.lblPermissionDetail);
            this.pnlTop.Controls.Add(this.rdbSDCard);
            this.pnlTop.Controls.Add(this.rbInstallOnSystem);
            this.pnlTop.Controls.Add(this.lblInstallLocation);
            this.pnlTop.Controls.Add(this.lblInstallDeviceInfo1);
            this.pnlTop.Controls.Add(this.pbOneIPAProcess);
            this.pnlTop.Controls.Add(this.lblShowPermission);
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
            this.pnlTop.Location = new System.Drawing.Point(0, 0);
            this.pnlTop.Margin = new System.Windows.Forms.Padding(0);
            this.pnlTop.Name = "pnlTop";
            this.pnlTop.Size = new System.Drawing.Size(628, 300);
            this.pnlTop.TabIndex = 5;
            // 
            // grpPermissionSin
            // 
            this.grpPermissionSin.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grpPermissionSin.Controls.Add(this.txtPermission);
            this.grpPermissionSin.Location = new System.Drawing.Point(39, 165);
            this.grpPermissionSin.Name = "grpPermissionSin";
            this.grpPermissionSin.Size = new System.Drawing.Size(579, 90);
            this.grpPermissionSin.TabIndex = 46;
            this.grpPermissionSin.TabStop = false;
            this.grpPermissionSin.Text = "应用权限";
            this.grpPermissionSin.Visible = false;
            // 
            // txtPermission
            // 
            this.txtPermission.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPermission.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.txtPermission.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtPermission.Location = new System.Drawing.Point(8, 17);
            this.txtPermission.Name = "txtPermission";
            this.txtPermission.ReadOnly = true;
            this.txtPermission.Size = new System.Drawing.Size(565, 63);
            this.txtPermission.TabIndex = 45;
            this.txtPermission.Text = "";
            // 
            // lblPermissionDetail
            // 
            this.lblPermissionDetail.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblPermissionDetail.AutoSize = true;
            this.lblPermissionDetail.Location = new System.Drawing.Point(343, 147);
            this.lblPermissionDetail.Name = "lblPermissionDetail";
            this.lblPermissionDetail.Size = new System.Drawing.Size(53, 12);
            this.lblPermissionDetail.TabIndex = 47;
            this.lblPermissionDetail.TabStop = true;
            this.lblPermissionDetail.Text = "查看详情";
            // 
            // rdbSDCard
            // 
            this.rdbSDCard.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.rdbSDCard.Appearance = System.Windows.Forms.Appearance.Button;
            this.rdbSDCard.Checked = true;
            this.rdbSDCard.ForeColor_Checked = System.Drawing.SystemColors.ControlText;
            this.rdbSDCard.Location = new System.Drawing.Point(425, 113);
            this.rdbSDCard.Name = "rdbSDCard";
            this.rdbSDCard.Size = new System.Drawing.Size(62, 22);
            this.rdbSDCard.TabIndex = 44;
            this.rdbSDCard.TabStop = true;
            this.rdbSDCard.tbAdriftIconWhenHover = false;
            this.rdbSDCard.tbAutoSize = false;
            this.rdbSDCard.tbAutoSizeEx = false;
            this.rdbSDCard.tbBadgeNumber = 0;
            this.rdbSDCard.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.rdbSDCard.tbIconCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSDCard.tbIconCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSDCard.tbIconCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSDCard.tbIconHoldPlace = true;
            this.rdbSDCard.tbIconImage = null;
            this.rdbSDCard.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rdbSDCard.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.rdbSDCard.tbIconMore = false;
            this.rdbSDCard.tbIconMoreImage = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.fPWJxQAdM(558))));
            this.rdbSDCard.tbIconPlaceText = 5;
            this.rdbSDCard.tbIconReadOnly = null;
            this.rdbSDCard.tbIconUnCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSDCard.tbIconUnCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSDCard.tbIconUnCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSDCard.tbImageBackground = null;
            this.rdbSDCard.tbImageBackgroundState = quameVik.Components.ImageState.TwoState;
            this.rdbSDCard.tbImageCheckedMouseDown = null;
            this.rdbSDCard.tbImageCheckedMouseHover = null;
            this.rdbSDCard.tbImageCheckedMouseLeave = null;
            this.rdbSDCard.tbImageUnCheckedMouseDown = null;
            this.rdbSDCard.tbImageUnCheckedMouseHover = null;
            this.rdbSDCard.tbImageUnCheckedMouseLeave = null;
            this.rdbSDCard.tbReadOnly = false;
            this.rdbSDCard.tbShadow = false;
            this.rdbSDCard.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.rdbSDCard.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.rdbSDCard.tbShowNew = false;
            this.rdbSDCard.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(612);
            this.rdbSDCard.tbTag = null;
            this.rdbSDCard.tbToolTip = "";
            this.rdbSDCard.Text = ResourceStrings.StringTable.fPWJxQAdM(630);
            this.rdbSDCard.UseVisualStyleBackColor = true;
            // 
            // rbInstallOnSystem
            // 
            this.rbInstallOnSystem.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.rbInstallOnSystem.Appearance = System.Windows.Forms.Appearance.Button;
            this.rbInstallOnSystem.ForeColor_Checked = System.Drawing.SystemColors.ControlText;
            this.rbInstallOnSystem.Location = new System.Drawing.Point(346, 113);
            this.rbInstallOnSystem.Name = ResourceStrings.StringTable.fPWJxQAdM(640);
            this.rbInstallOnSystem.Size = new System.Drawing.Size(77, 22);
            this.rbInstallOnSystem.TabIndex = 44;
            this.rbInstallOnSystem.tbAdriftIconWhenHover = false;
            this.rbInstallOnSystem.tbAutoSize = false;
            this.rbInstallOnSystem.tbAutoSizeEx = false;
            this.rbInstallOnSystem.tbBadgeNumber = 0;
            this.rbInstallOnSystem.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.rbInstallOnSystem.tbIconCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rbInstallOnSystem.tbIconCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rbInstallOnSystem.tbIconCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rbInstallOnSystem.tbIconHoldPlace = true;
            this.rbInstallOnSystem.tbIconImage = null;
            this.rbInstallOnSystem.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rbInstallOnSystem.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.rbInstallOnSystem.tbIconMore = false;
            this.rbInstallOnSystem.tbIconMoreImage = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.fPWJxQAdM(678))));
            this.rbInstallOnSystem.tbIconPlaceText = 5;
            this.rbInstallOnSystem.tbIconReadOnly = null;
            this.rbInstallOnSystem.tbIconUnCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rbInstallOnSystem.tbIconUnCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rbInstallOnSystem.tbIconUnCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rbInstallOnSystem.tbImageBackground = null;
            this.rbInstallOnSystem.tbImageBackgroundState = quameVik.Components.ImageState.TwoState;
            this.rbInstallOnSystem.tbImageCheckedMouseDown = null;
            this.rbInstallOnSystem.tbImageCheckedMouseHover = null;
            this.rbInstallOnSystem.tbImageCheckedMouseLeave = null;
            this.rbInstallOnSystem.tbImageUnCheckedMouseDown = null;
            this.rbInstallOnSystem.tbImageUnCheckedMouseHover = null;
            this.rbInstallOnSystem.tbImageUnCheckedMouseLeave = null;
            this.rbInstallOnSystem.tbReadOnly = false;
            this.rbInstallOnSystem.tbShadow = false;
            this.rbInstallOnSystem.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.rbInstallOnSystem.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.rbInstallOnSystem.tbShowNew = false;
            this.rbInstallOnSystem.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(748);
            this.rbInstallOnSystem.tbTag = null;
            this.rbInstallOnSystem.tbToolTip = "";
            this.rbInstallOnSystem.Text = ResourceStrings.StringTable.fPWJxQAdM(766);
            this.rbInstallOnSystem.UseVisualStyleBackColor = true;
            // 
            // lblInstallLocation
            // 
            this.lblInstallLocation.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblInstallLocation.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblInstallLocation.Location = new System.Drawing.Point(240, 118);
            this.lblInstallLocation.Name = "lblInstallLocation";
            this.lblInstallLocation.Size = new System.Drawing.Size(104, 14);
            this.lblInstallLocation.TabIndex = 42;
            this.lblInstallLocation.Text = "安装位置";
            this.lblInstallLocation.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblInstallDeviceInfo1
            // 
            this.lblInstallDeviceInfo1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblInstallDeviceInfo1.AutoEllipsis = true;
            this.lblInstallDeviceInfo1.Location = new System.Drawing.Point(62, 265);
            this.lblInstallDeviceInfo1.Name = "lblInstallDeviceInfo1";
            this.lblInstallDeviceInfo1.Size = new System.Drawing.Size(147, 14);
            this.lblInstallDeviceInfo1.TabIndex = 40;
            this.lblInstallDeviceInfo1.tbAdriftWhenHover = false;
            this.lblInstallDeviceInfo1.tbAutoEllipsis = true;
            this.lblInstallDeviceInfo1.tbAutoSize = false;
            this.lblInstallDeviceInfo1.tbHideImage = false;
            this.lblInstallDeviceInfo1.tbIconImage = null;
            this.lblInstallDeviceInfo1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblInstallDeviceInfo1.tbIconPlaceText = 5;
            this.lblInstallDeviceInfo1.tbShadow = false;
            this.lblInstallDeviceInfo1.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.lblInstallDeviceInfo1.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.lblInstallDeviceInfo1.tbShowScrolling = false;
            this.lblInstallDeviceInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblInstallDeviceInfo1.Visible = false;
            // 
            // pbOneIPAProcess
            // 
            this.pbOneIPAProcess.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.pbOneIPAProcess.BackColor = System.Drawing.Color.Transparent;
            this.pbOneIPAProcess.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(886), 8F);
            this.pbOneIPAProcess.Location = new System.Drawing.Point(39, 283);
            this.pbOneIPAProcess.Name = "pbOneIPAProcess";
            this.pbOneIPAProcess.Size = new System.Drawing.Size(579, 17);
            this.pbOneIPAProcess.TabIndex = 41;
            this.pbOneIPAProcess.tbBackgroundImage = ((System.Drawing.Image)(resources.GetObject("pbOneIPAProcess.tbBackgroundImage")));
            this.pbOneIPAProcess.tbCanDragValue = false;
            this.pbOneIPAProcess.tbDirection = quameVik.Components.tbControlBar.tbBarDirection.Horizontal;
            this.pbOneIPAProcess.tbDotImage = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.fPWJxQAdM(998))));
            this.pbOneIPAProcess.tbDotImageState = quameVik.Components.ImageState.ThreeState;
            this.pbOneIPAProcess.tbDotMouseDown = null;
            this.pbOneIPAProcess.tbDotMouseHover = null;
            this.pbOneIPAProcess.tbDotMouseLeave = null;
            this.pbOneIPAProcess.tbDownloadImage = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.fPWJxQAdM(1054))));
            this.pbOneIPAProcess.tbDownMax = 100;
            this.pbOneIPAProcess.tbDownMin = 0;
            this.pbOneIPAProcess.tbDownValue = 0;
            this.pbOneIPAProcess.tbIsWaiting = false;
            this.pbOneIPAProcess.tbPlayImage = ((System.Drawing.Image)(GetAppProgressValueImage()));
            this.pbOneIPAProcess.tbPlayMax = 100;
            this.pbOneIPAProcess.tbPlayMin = 0;
            this.pbOneIPAProcess.tbPlayValue = 0;
            this.pbOneIPAProcess.tbShowDot = false;
            this.pbOneIPAProcess.tbShowText = true;
            this.pbOneIPAProcess.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(1120);
            this.pbOneIPAProcess.Visible = false;
            // 
            // lblShowPermission
            // 
            this.lblShowPermission.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblShowPermission.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblShowPermission.Location = new System.Drawing.Point(255, 147);
            this.lblShowPermission.Name = "lblShowPermission";
            this.lblShowPermission.Size = new System.Drawing.Size(89, 14);
            this.lblShowPermission.TabIndex = 16;
            this.lblShowPermission.Text = "显示详情";
            this.lblShowPermission.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // picStatusIcon
            // 
            this.picStatusIcon.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.picStatusIcon.Location = new System.Drawing.Point(36, 262);
            this.picStatusIcon.Name = "picStatusIcon";
            this.picStatusIcon.Size = new System.Drawing.Size(20, 19);
            this.picStatusIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.picStatusIcon.TabIndex = 36;
            this.picStatusIcon.TabStop = false;
            // 
            // lblMinOSVersionValue1
            // 
            this.lblMinOSVersionValue1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblMinOSVersionValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblMinOSVersionValue1.Location = new System.Drawing.Point(344, 92);
            this.lblMinOSVersionValue1.Name = "lblMinOSVersionValue1";
            this.lblMinOSVersionValue1.Size = new System.Drawing.Size(162, 14);
            this.lblMinOSVersionValue1.TabIndex = 32;
            // 
            // lblMinOSVersion1
            // 
            this.lblMinOSVersion1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblMinOSVersion1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblMinOSVersion1.Location = new System.Drawing.Point(240, 92);
            this.lblMinOSVersion1.Name = "lblMinOSVersion1";
            this.lblMinOSVersion1.Size = new System.Drawing.Size(104, 14);
            this.lblMinOSVersion1.TabIndex = 31;
            this.lblMinOSVersion1.Text = "最低系统版本";
            this.lblMinOSVersion1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblDeviceTypeValue1
            // 
            this.lblDeviceTypeValue1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblDeviceTypeValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblDeviceTypeValue1.Location = new System.Drawing.Point(452, 266);
            this.lblDeviceTypeValue1.Name = "lblDeviceTypeValue1";
            this.lblDeviceTypeValue1.Size = new System.Drawing.Size(162, 14);
            this.lblDeviceTypeValue1.TabIndex = 30;
            this.lblDeviceTypeValue1.Visible = false;
            // 
            // lblDeviceType1
            // 
            this.lblDeviceType1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblDeviceType1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblDeviceType1.Location = new System.Drawing.Point(253, 248);
            this.lblDeviceType1.Name = "lblDeviceType1";
            this.lblDeviceType1.Size = new System.Drawing.Size(104, 14);
            this.lblDeviceType1.TabIndex = 29;
            this.lblDeviceType1.Text = "激活方式";
            this.lblDeviceType1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblDeviceType1.Visible = false;
            // 
            // lblByerValue1
            // 
            this.lblByerValue1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblByerValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblByerValue1.Location = new System.Drawing.Point(250, 257);
            this.lblByerValue1.Name = "lblByerValue1";
            this.lblByerValue1.Size = new System.Drawing.Size(162, 14);
            this.lblByerValue1.TabIndex = 28;
            // 
            // lblByer1
            // 
            this.lblByer1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblByer1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblByer1.Location = new System.Drawing.Point(240, 266);
            this.lblByer1.Name = "lblByer1";
            this.lblByer1.Size = new System.Drawing.Size(104, 14);
            this.lblByer1.TabIndex = 27;
            this.lblByer1.Text = "开发者";
            this.lblByer1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblByer1.Visible = false;
            // 
            // lblArtistNameValue1
            // 
            this.lblArtistNameValue1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblArtistNameValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblArtistNameValue1.Location = new System.Drawing.Point(239, 237);
            this.lblArtistNameValue1.Name = "lblArtistNameValue1";
            this.lblArtistNameValue1.Size = new System.Drawing.Size(162, 14);
            this.lblArtistNameValue1.TabIndex = 26;
            // 
            // lblArtistName1
            // 
            this.lblArtistName1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblArtistName1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblArtistName1.Location = new System.Drawing.Point(189, 237);
            this.lblArtistName1.Name = "lblArtistName1";
            this.lblArtistName1.Size = new System.Drawing.Size(104, 14);
            this.lblArtistName1.TabIndex = 25;
            this.lblArtistName1.Text = ResourceStrings.StringTable.fPWJxQAdM(1620);
            this.lblArtistName1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblArtistName1.Visible = false;
            // 
            // lblTypeValue1
            // 
            this.lblTypeValue1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblTypeValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblTypeValue1.Location = new System.Drawing.Point(239, 211);
            this.lblTypeValue1.Name = "lblTypeValue1";
            this.lblTypeValue1.Size = new System.Drawing.Size(162, 14);
            this.lblTypeValue1.TabIndex = 24;
            // 
            // lblType1
            // 
            this.lblType1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblType1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblType1.Location = new System.Drawing.Point(189, 211);
            this.lblType1.Name = "lblType1";
            this.lblType1.Size = new System.Drawing.Size(104, 14);
            this.lblType1.TabIndex = 23;
            this.lblType1.Text = "激活方式";
            this.lblType1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblType1.Visible = false;
            // 
            // lblSizeValue1
            // 
            this.lblSizeValue1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblSizeValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblSizeValue1.Location = new System.Drawing.Point(344, 67);
            this.lblSizeValue1.Name = "lblSizeValue1";
            this.lblSizeValue1.Size = new System.Drawing.Size(162, 14);
            this.lblSizeValue1.TabIndex = 22;
            // 
            // lblSize1
            // 
            this.lblSize1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblSize1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblSize1.Location = new System.Drawing.Point(240, 67);
            this.lblSize1.Name = "lblSize1";
            this.lblSize1.Size = new System.Drawing.Size(104, 14);
            this.lblSize1.TabIndex = 21;
            this.lblSize1.Text = "大小";
            this.lblSize1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblVersionValue1
            // 
            this.lblVersionValue1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblVersionValue1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblVersionValue1.Location = new System.Drawing.Point(344, 41);
            this.lblVersionValue1.Name = "lblVersionValue1";
            this.lblVersionValue1.Size = new System.Drawing.Size(162, 14);
            this.lblVersionValue1.TabIndex = 20;
            // 
            // labIPAName1
            // 
            this.labIPAName1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.labIPAName1.Font = new System.Drawing.Font("微软雅黑", 12.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.labIPAName1.Location = new System.Drawing.Point(277, 9);
            this.labIPAName1.Name = "labIPAName1";
            this.labIPAName1.Size = new System.Drawing.Size(235, 24);
            this.labIPAName1.TabIndex = 19;
            this.labIPAName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblVersion1
            // 
            this.lblVersion1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblVersion1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblVersion1.Location = new System.Drawing.Point(240, 41);
            this.lblVersion1.Name = "lblVersion1";
            this.lblVersion1.Size = new System.Drawing.Size(104, 14);
            this.lblVersion1.TabIndex = 18;
            this.lblVersion1.Text = "版本号";
            this.lblVersion1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // pbProgress
            // 
            this.pbProgress.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.pbProgress.Image = ((System.Drawing.Image)(GetPkgInstallProgressResource()));
            this.pbProgress.Location = new System.Drawing.Point(39, 283);
            this.pbProgress.Name = "pbProgress";
            this.pbProgress.Size = new System.Drawing.Size(579, 17);
            this.pbProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pbProgress.TabIndex = 35;
            this.pbProgress.TabStop = false;
            this.pbProgress.Visible = false;
            // 
            // lblInstallMessageRight
            // 
            this.lblInstallMessageRight.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblInstallMessageRight.Location = new System.Drawing.Point(427, 267);
            this.lblInstallMessageRight.Name = "lblInstallMessageRight";
            this.lblInstallMessageRight.Size = new System.Drawing.Size(193, 14);
            this.lblInstallMessageRight.TabIndex = 33;
            this.lblInstallMessageRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // flpBottom
            // 
            this.flpBottom.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.flpBottom.AutoSize = true;
            this.flpBottom.Controls.Add(this.btnDevice1);
            this.flpBottom.Controls.Add(this.btnDevice2);
            this.flpBottom.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpBottom.Location = new System.Drawing.Point(154, 4);
            this.flpBottom.Name = ResourceStrings.StringTable.fPWJxQAdM(1994);
            this.flpBottom.Size = new System.Drawing.Size(467, 34);
            this.flpBottom.TabIndex = 6;
            // 
            // btnDevice1
            // 
            this.btnDevice1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.btnDevice1.BackColor = System.Drawing.Color.Transparent;
            this.btnDevice1.BindingForm = null;
            this.btnDevice1.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnDevice1.Location = new System.Drawing.Point(325, 3);
            this.btnDevice1.Margin = new System.Windows.Forms.Padding(5, 3, 3, 3);
            this.btnDevice1.Name = ResourceStrings.StringTable.fPWJxQAdM(2024);
            this.btnDevice1.Padding = new System.Windows.Forms.Padding(8, 1, 0, 0);
            this.btnDevice1.Selectable = true;
            this.btnDevice1.Size = new System.Drawing.Size(139, 27);
            this.btnDevice1.TabIndex = 2;
            this.btnDevice1.tbAdriftIconWhenHover = false;
            this.btnDevice1.tbAutoSize = false;
            this.btnDevice1.tbAutoSizeEx = false;
            this.btnDevice1.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_4_blue;
            this.btnDevice1.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.btnDevice1.tbBadgeNumber = 0;
            this.btnDevice1.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnDevice1.tbEndEllipsis = false;
            this.btnDevice1.tbIconHoldPlace = true;
            this.btnDevice1.tbIconImage = global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_IconiPhone;
            this.btnDevice1.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDevice1.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.btnDevice1.tbIconMore = false;
            this.btnDevice1.tbIconMouseDown = null;
            this.btnDevice1.tbIconMouseHover = null;
            this.btnDevice1.tbIconMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_IconiPhone;
            this.btnDevice1.tbIconPlaceText = 2;
            this.btnDevice1.tbIconReadOnly = null;
            this.btnDevice1.tbImageMouseDown = null;
            this.btnDevice1.tbImageMouseHover = null;
            this.btnDevice1.tbImageMouseLeave = null;
            this.btnDevice1.tbReadOnly = false;
            this.btnDevice1.tbReadOnlyText = false;
            this.btnDevice1.tbShadow = false;
            this.btnDevice1.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnDevice1.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnDevice1.tbShowNew = false;
            this.btnDevice1.tbShowToolTipOnButton = false;
            this.btnDevice1.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2048);
            this.btnDevice1.tbText = ResourceStrings.StringTable.fPWJxQAdM(2074);
            this.btnDevice1.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDevice1.tbTextColor = System.Drawing.Color.White;
            this.btnDevice1.tbTextColorDisable = System.Drawing.Color.White;
            this.btnDevice1.tbTextColorDown = System.Drawing.Color.White;
            this.btnDevice1.tbTextColorHover = System.Drawing.Color.White;
            this.btnDevice1.tbTextMouseDownPlace = 0;
            this.btnDevice1.tbToolTip = "";
            this.btnDevice1.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnDevice1.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2098), 9F);
            this.btnDevice1.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnDevice1.Visible = false;
            // 
            // btnDevice2
            // 
            this.btnDevice2.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.btnDevice2.BackColor = System.Drawing.Color.Transparent;
            this.btnDevice2.BindingForm = null;
            this.btnDevice2.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnDevice2.Location = new System.Drawing.Point(175, 3);
            this.btnDevice2.Margin = new System.Windows.Forms.Padding(5, 3, 3, 3);
            this.btnDevice2.Name = ResourceStrings.StringTable.fPWJxQAdM(2114);
            this.btnDevice2.Padding = new System.Windows.Forms.Padding(8, 1, 0, 0);
            this.btnDevice2.Selectable = true;
            this.btnDevice2.Size = new System.Drawing.Size(142, 27);
            this.btnDevice2.TabIndex = 3;
            this.btnDevice2.tbAdriftIconWhenHover = false;
            this.btnDevice2.tbAutoSize = false;
            this.btnDevice2.tbAutoSizeEx = false;
            this.btnDevice2.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_4_blue;
            this.btnDevice2.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.btnDevice2.tbBadgeNumber = 0;
            this.btnDevice2.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnDevice2.tbEndEllipsis = false;
            this.btnDevice2.tbIconHoldPlace = true;
            this.btnDevice2.tbIconImage = global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_IconiPhone;
            this.btnDevice2.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDevice2.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.btnDevice2.tbIconMore = true;
            this.btnDevice2.tbIconMouseDown = null;
            this.btnDevice2.tbIconMouseHover = null;
            this.btnDevice2.tbIconMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_IconiPhone;
            this.btnDevice2.tbIconPlaceText = 2;
            this.btnDevice2.tbIconReadOnly = null;
            this.btnDevice2.tbImageMouseDown = null;
            this.btnDevice2.tbImageMouseHover = null;
            this.btnDevice2.tbImageMouseLeave = null;
            this.btnDevice2.tbReadOnly = false;
            this.btnDevice2.tbReadOnlyText = false;
            this.btnDevice2.tbShadow = false;
            this.btnDevice2.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnDevice2.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnDevice2.tbShowNew = false;
            this.btnDevice2.tbShowToolTipOnButton = false;
            this.btnDevice2.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2138);
            this.btnDevice2.tbText = ResourceStrings.StringTable.fPWJxQAdM(2164);
            this.btnDevice2.tbTextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDevice2.tbTextColor = System.Drawing.Color.White;
            this.btnDevice2.tbTextColorDisable = System.Drawing.Color.White;
            this.btnDevice2.tbTextColorDown = System.Drawing.Color.White;
            this.btnDevice2.tbTextColorHover = System.Drawing.Color.White;
            this.btnDevice2.tbTextMouseDownPlace = 0;
            this.btnDevice2.tbToolTip = "";
            this.btnDevice2.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnDevice2.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2188), 9F);
            this.btnDevice2.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnDevice2.Visible = false;
            // 
            // btnOpenOniTunes
            // 
            this.btnOpenOniTunes.BackColor = System.Drawing.Color.Transparent;
            this.btnOpenOniTunes.BindingForm = null;
            this.btnOpenOniTunes.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2196), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btnOpenOniTunes.Location = new System.Drawing.Point(15, 7);
            this.btnOpenOniTunes.Margin = new System.Windows.Forms.Padding(11, 3, 3, 3);
            this.btnOpenOniTunes.Name = ResourceStrings.StringTable.fPWJxQAdM(2204);
            this.btnOpenOniTunes.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btnOpenOniTunes.Selectable = true;
            this.btnOpenOniTunes.Size = new System.Drawing.Size(117, 27);
            this.btnOpenOniTunes.TabIndex = 1;
            this.btnOpenOniTunes.tbAdriftIconWhenHover = false;
            this.btnOpenOniTunes.tbAutoSize = false;
            this.btnOpenOniTunes.tbAutoSizeEx = false;
            this.btnOpenOniTunes.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_4_white;
            this.btnOpenOniTunes.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.btnOpenOniTunes.tbBadgeNumber = 0;
            this.btnOpenOniTunes.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btnOpenOniTunes.tbEndEllipsis = false;
            this.btnOpenOniTunes.tbIconHoldPlace = true;
            this.btnOpenOniTunes.tbIconImage = null;
            this.btnOpenOniTunes.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnOpenOniTunes.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.btnOpenOniTunes.tbIconMore = false;
            this.btnOpenOniTunes.tbIconMouseDown = null;
            this.btnOpenOniTunes.tbIconMouseHover = null;
            this.btnOpenOniTunes.tbIconMouseLeave = null;
            this.btnOpenOniTunes.tbIconPlaceText = 2;
            this.btnOpenOniTunes.tbIconReadOnly = null;
            this.btnOpenOniTunes.tbImageMouseDown = null;
            this.btnOpenOniTunes.tbImageMouseHover = null;
            this.btnOpenOniTunes.tbImageMouseLeave = null;
            this.btnOpenOniTunes.tbReadOnly = false;
            this.btnOpenOniTunes.tbReadOnlyText = false;
            this.btnOpenOniTunes.tbShadow = false;
            this.btnOpenOniTunes.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btnOpenOniTunes.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btnOpenOniTunes.tbShowNew = false;
            this.btnOpenOniTunes.tbShowToolTipOnButton = false;
            this.btnOpenOniTunes.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2238);
            this.btnOpenOniTunes.tbText = ResourceStrings.StringTable.fPWJxQAdM(2264);
            this.btnOpenOniTunes.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnOpenOniTunes.tbTextColor = System.Drawing.Color.Black;
            this.btnOpenOniTunes.tbTextColorDisable = System.Drawing.Color.Black;
            this.btnOpenOniTunes.tbTextColorDown = System.Drawing.Color.Black;
            this.btnOpenOniTunes.tbTextColorHover = System.Drawing.Color.Black;
            this.btnOpenOniTunes.tbTextMouseDownPlace = 0;
            this.btnOpenOniTunes.tbToolTip = "";
            this.btnOpenOniTunes.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btnOpenOniTunes.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2288), 9F);
            this.btnOpenOniTunes.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btnOpenOniTunes.Visible = false;
            // 
            // btn_minimize
            // 
            this.btn_minimize.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_minimize.BackColor = System.Drawing.Color.Transparent;
            this.btn_minimize.BindingForm = null;
            this.btn_minimize.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2296), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btn_minimize.Location = new System.Drawing.Point(668, 0);
            this.btn_minimize.Name = ResourceStrings.StringTable.fPWJxQAdM(2304);
            this.btn_minimize.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btn_minimize.Selectable = true;
            this.btn_minimize.Size = new System.Drawing.Size(24, 24);
            this.btn_minimize.TabIndex = 12;
            this.btn_minimize.TabStop = false;
            this.btn_minimize.tbAdriftIconWhenHover = false;
            this.btn_minimize.tbAutoSize = true;
            this.btn_minimize.tbAutoSizeEx = false;
            this.btn_minimize.tbBackgroundImage = ((System.Drawing.Image)(GetMinButtonResource()));
            this.btn_minimize.tbBackgroundImageState = quameVik.Components.ImageState.ThreeState;
            this.btn_minimize.tbBadgeNumber = 0;
            this.btn_minimize.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btn_minimize.tbEndEllipsis = false;
            this.btn_minimize.tbIconHoldPlace = true;
            this.btn_minimize.tbIconImage = null;
            this.btn_minimize.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btn_minimize.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.btn_minimize.tbIconMore = false;
            this.btn_minimize.tbIconMouseDown = null;
            this.btn_minimize.tbIconMouseHover = null;
            this.btn_minimize.tbIconMouseLeave = null;
            this.btn_minimize.tbIconPlaceText = 2;
            this.btn_minimize.tbIconReadOnly = null;
            this.btn_minimize.tbImageMouseDown = null;
            this.btn_minimize.tbImageMouseHover = null;
            this.btn_minimize.tbImageMouseLeave = null;
            this.btn_minimize.tbReadOnly = false;
            this.btn_minimize.tbReadOnlyText = false;
            this.btn_minimize.tbShadow = false;
            this.btn_minimize.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btn_minimize.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btn_minimize.tbShowNew = false;
            this.btn_minimize.tbShowToolTipOnButton = false;
            this.btn_minimize.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2332);
            this.btn_minimize.tbText = "";
            this.btn_minimize.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btn_minimize.tbTextColor = System.Drawing.Color.White;
            this.btn_minimize.tbTextColorDisable = System.Drawing.Color.White;
            this.btn_minimize.tbTextColorDown = System.Drawing.Color.White;
            this.btn_minimize.tbTextColorHover = System.Drawing.Color.White;
            this.btn_minimize.tbTextMouseDownPlace = 0;
            this.btn_minimize.tbToolTip = "";
            this.btn_minimize.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btn_minimize.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2350), 9F);
            this.btn_minimize.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btn_close
            // 
            this.btn_close.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btn_close.BackColor = System.Drawing.Color.Transparent;
            this.btn_close.BindingForm = null;
            this.btn_close.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2358), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.btn_close.Location = new System.Drawing.Point(701, 0);
            this.btn_close.Name = ResourceStrings.StringTable.fPWJxQAdM(2366);
            this.btn_close.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.btn_close.Selectable = true;
            this.btn_close.Size = new System.Drawing.Size(24, 24);
            this.btn_close.TabIndex = 11;
            this.btn_close.TabStop = false;
            this.btn_close.tbAdriftIconWhenHover = false;
            this.btn_close.tbAutoSize = true;
            this.btn_close.tbAutoSizeEx = false;
            this.btn_close.tbBackgroundImage = global::quameVik.PkgInstaller.My.Resources.Resources.btn_close;
            this.btn_close.tbBackgroundImageState = quameVik.Components.ImageState.ThreeState;
            this.btn_close.tbBadgeNumber = 0;
            this.btn_close.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.btn_close.tbEndEllipsis = false;
            this.btn_close.tbIconHoldPlace = true;
            this.btn_close.tbIconImage = null;
            this.btn_close.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btn_close.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.btn_close.tbIconMore = false;
            this.btn_close.tbIconMouseDown = null;
            this.btn_close.tbIconMouseHover = null;
            this.btn_close.tbIconMouseLeave = null;
            this.btn_close.tbIconPlaceText = 2;
            this.btn_close.tbIconReadOnly = null;
            this.btn_close.tbImageMouseDown = null;
            this.btn_close.tbImageMouseHover = null;
            this.btn_close.tbImageMouseLeave = null;
            this.btn_close.tbReadOnly = false;
            this.btn_close.tbReadOnlyText = false;
            this.btn_close.tbShadow = false;
            this.btn_close.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.btn_close.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.btn_close.tbShowNew = false;
            this.btn_close.tbShowToolTipOnButton = false;
            this.btn_close.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2388);
            this.btn_close.tbText = "";
            this.btn_close.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.btn_close.tbTextColor = System.Drawing.Color.White;
            this.btn_close.tbTextColorDisable = System.Drawing.Color.White;
            this.btn_close.tbTextColorDown = System.Drawing.Color.White;
            this.btn_close.tbTextColorHover = System.Drawing.Color.White;
            this.btn_close.tbTextMouseDownPlace = 0;
            this.btn_close.tbToolTip = "";
            this.btn_close.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.btn_close.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(2406), 9F);
            this.btn_close.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlGridView
            // 
            this.pnlGridView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlGridView.BackColor = System.Drawing.Color.White;
            this.pnlGridView.Location = new System.Drawing.Point(1, 1);
            this.pnlGridView.Name = "pnlGridView";
            this.pnlGridView.Size = new System.Drawing.Size(424, 363);
            this.pnlGridView.TabIndex = 0;
            // 
            // tlpMain
            // 
            this.tlpMain.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.tlpMain.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.tlpMain.ColumnCount = 1;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpMain.Controls.Add(this.Panel2, 0, 1);
            this.tlpMain.Controls.Add(this.Panel3, 0, 2);
            this.tlpMain.Controls.Add(this.pnlTop, 0, 0);
            this.tlpMain.Location = new System.Drawing.Point(1, 32);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.RowCount = 3;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 300F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 374F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpMain.Size = new System.Drawing.Size(628, 770);
            this.tlpMain.TabIndex = 14;
            // 
            // Panel2
            // 
            this.Panel2.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.Panel2.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.Panel2.Controls.Add(this.gpbPermission);
            this.Panel2.Controls.Add(this.lblPermissionDetailMul);
            this.Panel2.Controls.Add(this.lblInstallLocationMul);
            this.Panel2.Controls.Add(this.rdbSDMul);
            this.Panel2.Controls.Add(this.rdbSysMul);
            this.Panel2.Controls.Add(this.lnlGridBackground);
            this.Panel2.Controls.Add(this.lblInstallDeviceInfo);
            this.Panel2.Controls.Add(this.lblAppPermissionMul);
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
            this.Panel2.Location = new System.Drawing.Point(0, 300);
            this.Panel2.Margin = new System.Windows.Forms.Padding(0);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(628, 374);
            this.Panel2.TabIndex = 1;
            // 
            // gpbPermission
            // 
            this.gpbPermission.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.gpbPermission.Controls.Add(this.lblPermissionDetailGroupHeader);
            this.gpbPermission.Controls.Add(this.txtPermissionMul);
            this.gpbPermission.Location = new System.Drawing.Point(5, 210);
            this.gpbPermission.Name = ResourceStrings.StringTable.fPWJxQAdM(2474);
            this.gpbPermission.Size = new System.Drawing.Size(161, 157);
            this.gpbPermission.TabIndex = 46;
            this.gpbPermission.TabStop = false;
            this.gpbPermission.Visible = false;
            // 
            // lblPermissionDetailGroupHeader
            // 
            this.lblPermissionDetailGroupHeader.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblPermissionDetailGroupHeader.Location = new System.Drawing.Point(8, 0);
            this.lblPermissionDetailGroupHeader.Name = ResourceStrings.StringTable.fPWJxQAdM(2512);
            this.lblPermissionDetailGroupHeader.Size = new System.Drawing.Size(68, 14);
            this.lblPermissionDetailGroupHeader.TabIndex = 16;
            this.lblPermissionDetailGroupHeader.Text = ResourceStrings.StringTable.fPWJxQAdM(2576);
            this.lblPermissionDetailGroupHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // txtPermissionMul
            // 
            this.txtPermissionMul.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPermissionMul.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.txtPermissionMul.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtPermissionMul.Location = new System.Drawing.Point(12, 19);
            this.txtPermissionMul.Name = "txtPermissionMul";
            this.txtPermissionMul.ReadOnly = true;
            this.txtPermissionMul.Size = new System.Drawing.Size(142, 128);
            this.txtPermissionMul.TabIndex = 45;
            this.txtPermissionMul.Text = "";
            // 
            // lblPermissionDetailMul
            // 
            this.lblPermissionDetailMul.Location = new System.Drawing.Point(80, 184);
            this.lblPermissionDetailMul.Name = "lblPermissionDetailMul";
            this.lblPermissionDetailMul.Size = new System.Drawing.Size(64, 14);
            this.lblPermissionDetailMul.TabIndex = 47;
            this.lblPermissionDetailMul.TabStop = true;
            this.lblPermissionDetailMul.Text = "正在读取...";
            // 
            // lblInstallLocationMul
            // 
            this.lblInstallLocationMul.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblInstallLocationMul.Location = new System.Drawing.Point(-24, 334);
            this.lblInstallLocationMul.Name = "lblInstallLocationMul";
            this.lblInstallLocationMul.Size = new System.Drawing.Size(104, 14);
            this.lblInstallLocationMul.TabIndex = 42;
            this.lblInstallLocationMul.Text = "安装位置";
            this.lblInstallLocationMul.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblInstallLocationMul.Visible = false;
            // 
            // rdbSDMul
            // 
            this.rdbSDMul.Appearance = System.Windows.Forms.Appearance.Button;
            this.rdbSDMul.Checked = true;
            this.rdbSDMul.ForeColor_Checked = System.Drawing.SystemColors.ControlText;
            this.rdbSDMul.Location = new System.Drawing.Point(82, 329);
            this.rdbSDMul.Name = "rdbSDMul";
            this.rdbSDMul.Size = new System.Drawing.Size(62, 22);
            this.rdbSDMul.TabIndex = 44;
            this.rdbSDMul.TabStop = true;
            this.rdbSDMul.tbAdriftIconWhenHover = false;
            this.rdbSDMul.tbAutoSize = false;
            this.rdbSDMul.tbAutoSizeEx = false;
            this.rdbSDMul.tbBadgeNumber = 0;
            this.rdbSDMul.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.rdbSDMul.tbIconCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSDMul.tbIconCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSDMul.tbIconCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSDMul.tbIconHoldPlace = true;
            this.rdbSDMul.tbIconImage = null;
            this.rdbSDMul.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rdbSDMul.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.rdbSDMul.tbIconMore = false;
            this.rdbSDMul.tbIconMoreImage = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.fPWJxQAdM(2774))));
            this.rdbSDMul.tbIconPlaceText = 5;
            this.rdbSDMul.tbIconReadOnly = null;
            this.rdbSDMul.tbIconUnCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSDMul.tbIconUnCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSDMul.tbIconUnCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSDMul.tbImageBackground = null;
            this.rdbSDMul.tbImageBackgroundState = quameVik.Components.ImageState.TwoState;
            this.rdbSDMul.tbImageCheckedMouseDown = null;
            this.rdbSDMul.tbImageCheckedMouseHover = null;
            this.rdbSDMul.tbImageCheckedMouseLeave = null;
            this.rdbSDMul.tbImageUnCheckedMouseDown = null;
            this.rdbSDMul.tbImageUnCheckedMouseHover = null;
            this.rdbSDMul.tbImageUnCheckedMouseLeave = null;
            this.rdbSDMul.tbReadOnly = false;
            this.rdbSDMul.tbShadow = false;
            this.rdbSDMul.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.rdbSDMul.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.rdbSDMul.tbShowNew = false;
            this.rdbSDMul.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2826);
            this.rdbSDMul.tbTag = null;
            this.rdbSDMul.tbToolTip = "";
            this.rdbSDMul.Text = ResourceStrings.StringTable.fPWJxQAdM(2844);
            this.rdbSDMul.UseVisualStyleBackColor = true;
            this.rdbSDMul.Visible = false;
            // 
            // rdbSysMul
            // 
            this.rdbSysMul.Appearance = System.Windows.Forms.Appearance.Button;
            this.rdbSysMul.ForeColor_Checked = System.Drawing.SystemColors.ControlText;
            this.rdbSysMul.Location = new System.Drawing.Point(82, 357);
            this.rdbSysMul.Name = "rdbSysMul";
            this.rdbSysMul.Size = new System.Drawing.Size(77, 22);
            this.rdbSysMul.TabIndex = 44;
            this.rdbSysMul.tbAdriftIconWhenHover = false;
            this.rdbSysMul.tbAutoSize = false;
            this.rdbSysMul.tbAutoSizeEx = false;
            this.rdbSysMul.tbBadgeNumber = 0;
            this.rdbSysMul.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.rdbSysMul.tbIconCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSysMul.tbIconCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSysMul.tbIconCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_checked;
            this.rdbSysMul.tbIconHoldPlace = true;
            this.rdbSysMul.tbIconImage = null;
            this.rdbSysMul.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rdbSysMul.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.rdbSysMul.tbIconMore = false;
            this.rdbSysMul.tbIconMoreImage = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.fPWJxQAdM(2876))));
            this.rdbSysMul.tbIconPlaceText = 5;
            this.rdbSysMul.tbIconReadOnly = null;
            this.rdbSysMul.tbIconUnCheckedMouseDown = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSysMul.tbIconUnCheckedMouseHover = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSysMul.tbIconUnCheckedMouseLeave = global::quameVik.PkgInstaller.My.Resources.Resources.btn_unchecked;
            this.rdbSysMul.tbImageBackground = null;
            this.rdbSysMul.tbImageBackgroundState = quameVik.Components.ImageState.TwoState;
            this.rdbSysMul.tbImageCheckedMouseDown = null;
            this.rdbSysMul.tbImageCheckedMouseHover = null;
            this.rdbSysMul.tbImageCheckedMouseLeave = null;
            this.rdbSysMul.tbImageUnCheckedMouseDown = null;
            this.rdbSysMul.tbImageUnCheckedMouseHover = null;
            this.rdbSysMul.tbImageUnCheckedMouseLeave = null;
            this.rdbSysMul.tbReadOnly = false;
            this.rdbSysMul.tbShadow = false;
            this.rdbSysMul.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.rdbSysMul.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.rdbSysMul.tbShowNew = false;
            this.rdbSysMul.tbSplit = ResourceStrings.StringTable.fPWJxQAdM(2930);
            this.rdbSysMul.tbTag = null;
            this.rdbSysMul.tbToolTip = "";
            this.rdbSysMul.Text = ResourceStrings.StringTable.fPWJxQAdM(2948);
            this.rdbSysMul.UseVisualStyleBackColor = true;
            this.rdbSysMul.Visible = false;
            // 
            // lnlGridBackground
            // 
            this.lnlGridBackground.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lnlGridBackground.BackColor = System.Drawing.Color.Silver;
            this.lnlGridBackground.Controls.Add(this.pnlGridView);
            this.lnlGridBackground.Location = new System.Drawing.Point(192, 2);
            this.lnlGridBackground.Name = "lnlGridBackground";
            this.lnlGridBackground.Size = new System.Drawing.Size(426, 365);
            this.lnlGridBackground.TabIndex = 19;
            // 
            // lblInstallDeviceInfo
            // 
            this.lblInstallDeviceInfo.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblInstallDeviceInfo.AutoEllipsis = true;
            this.lblInstallDeviceInfo.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblInstallDeviceInfo.Location = new System.Drawing.Point(291, -1);
            this.lblInstallDeviceInfo.Name = "lblInstallDeviceInfo";
            this.lblInstallDeviceInfo.Size = new System.Drawing.Size(251, 16);
            this.lblInstallDeviceInfo.TabIndex = 18;
            this.lblInstallDeviceInfo.tbAdriftWhenHover = false;
            this.lblInstallDeviceInfo.tbAutoEllipsis = true;
            this.lblInstallDeviceInfo.tbAutoSize = false;
            this.lblInstallDeviceInfo.tbHideImage = false;
            this.lblInstallDeviceInfo.tbIconImage = null;
            this.lblInstallDeviceInfo.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblInstallDeviceInfo.tbIconPlaceText = 5;
            this.lblInstallDeviceInfo.tbShadow = false;
            this.lblInstallDeviceInfo.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.lblInstallDeviceInfo.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.lblInstallDeviceInfo.tbShowScrolling = false;
            this.lblInstallDeviceInfo.Visible = false;
            // 
            // lblAppPermissionMul
            // 
            this.lblAppPermissionMul.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblAppPermissionMul.Location = new System.Drawing.Point(-9, 184);
            this.lblAppPermissionMul.Name = "lblAppPermissionMul";
            this.lblAppPermissionMul.Size = new System.Drawing.Size(89, 14);
            this.lblAppPermissionMul.TabIndex = 16;
            this.lblAppPermissionMul.Text = "显示详情";
            this.lblAppPermissionMul.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblMinOSVersionValue
            // 
            this.lblMinOSVersionValue.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblMinOSVersionValue.Location = new System.Drawing.Point(80, 160);
            this.lblMinOSVersionValue.Name = "lblMinOSVersionValue";
            this.lblMinOSVersionValue.Size = new System.Drawing.Size(114, 14);
            this.lblMinOSVersionValue.TabIndex = 17;
            // 
            // lblMinOSVersion
            // 
            this.lblMinOSVersion.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblMinOSVersion.Location = new System.Drawing.Point(-9, 160);
            this.lblMinOSVersion.Name = "lblMinOSVersion";
            this.lblMinOSVersion.Size = new System.Drawing.Size(89, 14);
            this.lblMinOSVersion.TabIndex = 16;
            this.lblMinOSVersion.Text = "最低系统版本";
            this.lblMinOSVersion.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblDeviceTypeValue
            // 
            this.lblDeviceTypeValue.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblDeviceTypeValue.AutoEllipsis = true;
            this.lblDeviceTypeValue.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblDeviceTypeValue.Location = new System.Drawing.Point(241, 157);
            this.lblDeviceTypeValue.Name = "lblDeviceTypeValue";
            this.lblDeviceTypeValue.Size = new System.Drawing.Size(114, 14);
            this.lblDeviceTypeValue.TabIndex = 15;
            this.lblDeviceTypeValue.tbAdriftWhenHover = false;
            this.lblDeviceTypeValue.tbAutoEllipsis = true;
            this.lblDeviceTypeValue.tbAutoSize = false;
            this.lblDeviceTypeValue.tbHideImage = false;
            this.lblDeviceTypeValue.tbIconImage = null;
            this.lblDeviceTypeValue.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblDeviceTypeValue.tbIconPlaceText = 5;
            this.lblDeviceTypeValue.tbShadow = false;
            this.lblDeviceTypeValue.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.lblDeviceTypeValue.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.lblDeviceTypeValue.tbShowScrolling = false;
            this.lblDeviceTypeValue.Visible = false;
            // 
            // lblDeviceType
            // 
            this.lblDeviceType.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblDeviceType.Location = new System.Drawing.Point(124, 157);
            this.lblDeviceType.Name = "lblDeviceType";
            this.lblDeviceType.Size = new System.Drawing.Size(89, 14);
            this.lblDeviceType.TabIndex = 14;
            this.lblDeviceType.Text = "设备类型";
            this.lblDeviceType.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblDeviceType.Visible = false;
            // 
            // lblByerValue
            // 
            this.lblByerValue.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblByerValue.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(3322), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblByerValue.Location = new System.Drawing.Point(234, 241);
            this.lblByerValue.Name = "lblByerValue";
            this.lblByerValue.Size = new System.Drawing.Size(114, 14);
            this.lblByerValue.TabIndex = 13;
            this.lblByerValue.Visible = false;
            // 
            // lblByer
            // 
            this.lblByer.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblByer.Location = new System.Drawing.Point(117, 241);
            this.lblByer.Name = ResourceStrings.StringTable.fPWJxQAdM(3366);
            this.lblByer.Size = new System.Drawing.Size(89, 14);
            this.lblByer.TabIndex = 12;
            this.lblByer.Text = ResourceStrings.StringTable.fPWJxQAdM(3384);
            this.lblByer.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblByer.Visible = false;
            // 
            // lblArtistNameValue
            // 
            this.lblArtistNameValue.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblArtistNameValue.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblArtistNameValue.Location = new System.Drawing.Point(234, 216);
            this.lblArtistNameValue.Name = ResourceStrings.StringTable.fPWJxQAdM(3408);
            this.lblArtistNameValue.Size = new System.Drawing.Size(114, 14);
            this.lblArtistNameValue.TabIndex = 11;
            this.lblArtistNameValue.Visible = false;
            // 
            // lblArtistName
            // 
            this.lblArtistName.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(3448), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblArtistName.Location = new System.Drawing.Point(117, 216);
            this.lblArtistName.Name = ResourceStrings.StringTable.fPWJxQAdM(3456);
            this.lblArtistName.Size = new System.Drawing.Size(89, 14);
            this.lblArtistName.TabIndex = 10;
            this.lblArtistName.Text = ResourceStrings.StringTable.fPWJxQAdM(3486);
            this.lblArtistName.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblArtistName.Visible = false;
            // 
            // lblTypeValue
            // 
            this.lblTypeValue.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.lblTypeValue.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblTypeValue.Location = new System.Drawing.Point(234, 191);
            this.lblTypeValue.Name = ResourceStrings.StringTable.fPWJxQAdM(3510);
            this.lblTypeValue.Size = new System.Drawing.Size(114, 14);
            this.lblTypeValue.TabIndex = 9;
            this.lblTypeValue.Visible = false;
            // 
            // lblType
            // 
            this.lblType.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(3538), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblType.Location = new System.Drawing.Point(117, 191);
            this.lblType.Name = ResourceStrings.StringTable.fPWJxQAdM(3546);
            this.lblType.Size = new System.Drawing.Size(89, 14);
            this.lblType.TabIndex = 8;
            this.lblType.Text = ResourceStrings.StringTable.fPWJxQAdM(3564);
            this.lblType.TextAlign = System.Drawing.ContentAlignment.TopRight;
            this.lblType.Visible = false;
            // 
            // lblSizeValue
            // 
            this.lblSizeValue.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblSizeValue.Location = new System.Drawing.Point(80, 137);
            this.lblSizeValue.Name = ResourceStrings.StringTable.fPWJxQAdM(3586);
            this.lblSizeValue.Size = new System.Drawing.Size(114, 14);
            this.lblSizeValue.TabIndex = 7;
            // 
            // lblSize
            // 
            this.lblSize.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(3614), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblSize.Location = new System.Drawing.Point(-9, 137);
            this.lblSize.Name = ResourceStrings.StringTable.fPWJxQAdM(3622);
            this.lblSize.Size = new System.Drawing.Size(89, 14);
            this.lblSize.TabIndex = 6;
            this.lblSize.Text = ResourceStrings.StringTable.fPWJxQAdM(3640);
            this.lblSize.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblVersionValue
            // 
            this.lblVersionValue.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblVersionValue.Location = new System.Drawing.Point(80, 112);
            this.lblVersionValue.Name = ResourceStrings.StringTable.fPWJxQAdM(3662);
            this.lblVersionValue.Size = new System.Drawing.Size(90, 14);
            this.lblVersionValue.TabIndex = 5;
            this.lblVersionValue.tbAdriftWhenHover = false;
            this.lblVersionValue.tbAutoEllipsis = false;
            this.lblVersionValue.tbAutoSize = false;
            this.lblVersionValue.tbHideImage = false;
            this.lblVersionValue.tbIconImage = null;
            this.lblVersionValue.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblVersionValue.tbIconPlaceText = 5;
            this.lblVersionValue.tbShadow = false;
            this.lblVersionValue.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.lblVersionValue.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.lblVersionValue.tbShowScrolling = true;
            // 
            // labIPAName
            // 
            this.labIPAName.Font = new System.Drawing.Font("微软雅黑", 12.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.labIPAName.Location = new System.Drawing.Point(-7, 83);
            this.labIPAName.Name = ResourceStrings.StringTable.fPWJxQAdM(3704);
            this.labIPAName.Size = new System.Drawing.Size(194, 16);
            this.labIPAName.TabIndex = 4;
            this.labIPAName.tbAdriftWhenHover = false;
            this.labIPAName.tbAutoEllipsis = false;
            this.labIPAName.tbAutoSize = false;
            this.labIPAName.tbHideImage = false;
            this.labIPAName.tbIconImage = null;
            this.labIPAName.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.labIPAName.tbIconPlaceText = 5;
            this.labIPAName.tbShadow = false;
            this.labIPAName.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.labIPAName.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.labIPAName.tbShowScrolling = true;
            this.labIPAName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblVersion
            // 
            this.lblVersion.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblVersion.Location = new System.Drawing.Point(-9, 112);
            this.lblVersion.Name = ResourceStrings.StringTable.fPWJxQAdM(3736);
            this.lblVersion.Size = new System.Drawing.Size(89, 14);
            this.lblVersion.TabIndex = 2;
            this.lblVersion.Text = ResourceStrings.StringTable.fPWJxQAdM(3760);
            this.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // pic_iconSmall
            // 
            this.pic_iconSmall.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.pic_iconSmall.Location = new System.Drawing.Point(52, 2);
            this.pic_iconSmall.Name = "pic_iconSmall";
            this.pic_iconSmall.Size = new System.Drawing.Size(72, 72);
            this.pic_iconSmall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pic_iconSmall.TabIndex = 1;
            this.pic_iconSmall.TabStop = false;
            // 
            // Panel3
            // 
            this.Panel3.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            this.Panel3.Controls.Add(this.btnOpenOniTunes);
            this.Panel3.Controls.Add(this.flpBottom);
            this.Panel3.Controls.Add(this.pbLoadingDevice);
            this.Panel3.Controls.Add(this.lblLoadingDevice);
            this.Panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel3.Location = new System.Drawing.Point(0, 674);
            this.Panel3.Margin = new System.Windows.Forms.Padding(0);
            this.Panel3.Name = ResourceStrings.StringTable.fPWJxQAdM(3804);
            this.Panel3.Size = new System.Drawing.Size(628, 96);
            this.Panel3.TabIndex = 2;
            // 
            // pbLoadingDevice
            // 
            this.pbLoadingDevice.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.pbLoadingDevice.Location = new System.Drawing.Point(481, 10);
            this.pbLoadingDevice.Name = "pbLoadingDevice";
            this.pbLoadingDevice.Size = new System.Drawing.Size(22, 22);
            this.pbLoadingDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pbLoadingDevice.TabIndex = 7;
            this.pbLoadingDevice.TabStop = false;
            // 
            // lblLoadingDevice
            // 
            this.lblLoadingDevice.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblLoadingDevice.AutoSize = true;
            this.lblLoadingDevice.Location = new System.Drawing.Point(504, 15);
            this.lblLoadingDevice.Name = "lblLoadingDevice";
            this.lblLoadingDevice.Size = new System.Drawing.Size(95, 12);
            this.lblLoadingDevice.TabIndex = 8;
            this.lblLoadingDevice.Text = "搜索已连接的 iOS 设备";
            // 
            // TimerLoadingDevice
            // 
            this.TimerLoadingDevice.Interval = 1000;
            // 
            // menuDevice
            // 
            this.menuDevice.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripMenuItem2,
            this.ToolStripMenuItem3,
            this.ToolStripMenuItem4});
            this.menuDevice.Name = ResourceStrings.StringTable.fPWJxQAdM(3912);
            this.menuDevice.Size = new System.Drawing.Size(84, 70);
            // 
            // ToolStripMenuItem2
            // 
            this.ToolStripMenuItem2.Name = ResourceStrings.StringTable.fPWJxQAdM(3936);
            this.ToolStripMenuItem2.Size = new System.Drawing.Size(83, 22);
            this.ToolStripMenuItem2.Text = "设备ID";
            // 
            // ToolStripMenuItem3
            // 
            this.ToolStripMenuItem3.Name = "ToolStripMenuItem3";
            this.ToolStripMenuItem3.Size = new System.Drawing.Size(83, 22);
            this.ToolStripMenuItem3.Text = "无设备";
            // 
            // ToolStripMenuItem4
            // 
            this.ToolStripMenuItem4.Name = "ToolStripMenuItem4";
            this.ToolStripMenuItem4.Size = new System.Drawing.Size(83, 22);
            this.ToolStripMenuItem4.Text = "刷新设备";
            // 
            // lblHome
            // 
            this.lblHome.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblHome.AutoSize = true;
            this.lblHome.BackColor = System.Drawing.Color.Transparent;
            this.lblHome.Font = new System.Drawing.Font(ResourceStrings.StringTable.fPWJxQAdM(4074), 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblHome.ForeColor = System.Drawing.Color.White;
            this.lblHome.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline;
            this.lblHome.LinkColor = System.Drawing.Color.White;
            this.lblHome.Location = new System.Drawing.Point(531, 10);
            this.lblHome.Name = ResourceStrings.StringTable.fPWJxQAdM(4082);
            this.lblHome.Size = new System.Drawing.Size(53, 12);
            this.lblHome.TabIndex = 15;
            this.lblHome.TabStop = true;
            this.lblHome.Text = ResourceStrings.StringTable.fPWJxQAdM(4100);
            this.lblHome.Visible = false;
            // 
            // lblClostTime
            // 
            this.lblClostTime.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lblClostTime.BackColor = System.Drawing.Color.Transparent;
            this.lblClostTime.Location = new System.Drawing.Point(30, 805);
            this.lblClostTime.Name = "lblClostTime";
            this.lblClostTime.Size = new System.Drawing.Size(580, 16);
            this.lblClostTime.TabIndex = 16;
            this.lblClostTime.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // TimerCloseForm
            // 
            this.TimerCloseForm.Interval = 1000;
            // 
            // lblHelp
            // 
            this.lblHelp.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblHelp.AutoSize = true;
            this.lblHelp.BackColor = System.Drawing.Color.Transparent;
            this.lblHelp.Font = new System.Drawing.Font("微软雅黑", 9.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.lblHelp.ForeColor = System.Drawing.Color.White;
            this.lblHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline;
            this.lblHelp.LinkColor = System.Drawing.Color.White;
            this.lblHelp.Location = new System.Drawing.Point(612, 9);
            this.lblHelp.Name = "lblHelp";
            this.lblHelp.Size = new System.Drawing.Size(53, 12);
            this.lblHelp.TabIndex = 17;
            this.lblHelp.TabStop = true;
            this.lblHelp.Text = "帮助中心";
            this.lblHelp.Visible = false;
            // 
            // picHelp
            // 
            this.picHelp.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.picHelp.BackColor = System.Drawing.Color.Transparent;
            this.picHelp.BackgroundImage = ((System.Drawing.Image)(GetPkgInstallHelpText()));
            this.picHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picHelp.Location = new System.Drawing.Point(596, 5);
            this.picHelp.Name = "picHelp";
            this.picHelp.Size = new System.Drawing.Size(19, 20);
            this.picHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.picHelp.TabIndex = 18;
            this.picHelp.TabStop = false;
            this.picHelp.Visible = false;
            // 
            // ApkInfoForm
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
            SetFormFilletRadius(this, 5);
            this.MaximizeBox = false;
            this.MinimumSize = new System.Drawing.Size(20, 66);
            this.Name = ResourceStrings.StringTable.fPWJxQAdM(4196);
            this.tbGuiBackground = global::quameVik.PkgInstaller.My.Resources.Resources.frm_bg_state;
            SetShowTitleOnForm(this, true);
            SetSplitText(this, ResourceStrings.StringTable.fPWJxQAdM(4222));
            SetTitleLocation(this, new System.Drawing.Point(4, 6));
            this.Text = ResourceStrings.StringTable.fPWJxQAdM(4248);
            ((System.ComponentModel.ISupportInitialize)(this.pic_iconLarge)).EndInit();
            this.pnlTop.ResumeLayout(false);
            this.pnlTop.PerformLayout();
            this.grpPermissionSin.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picStatusIcon)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pbProgress)).EndInit();
            this.flpBottom.ResumeLayout(false);
            this.tlpMain.ResumeLayout(false);
            this.Panel2.ResumeLayout(false);
            this.gpbPermission.ResumeLayout(false);
            this.lnlGridBackground.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pic_iconSmall)).EndInit();
            this.Panel3.ResumeLayout(false);
            this.Panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pbLoadingDevice)).EndInit();
            this.menuDevice.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picHelp)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
