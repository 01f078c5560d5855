/*
 * Builds the ring-editing window: creates its buttons, time boxes, wave panel, timer and
 * background worker, then wires their handlers and nests them in panels.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Text;
using System.Windows.Forms;
using quameVik.Components;
using System.Threading;
namespace quameVik.AppUnion {
    public partial class RingMakerFormAndroid : tbBaseGuiForm {
        #region lifeCycle
        /// <summary>
        /// Layout and numeric-box initialization are suspended first and resumed only at the end,
        /// so handlers and layout don't run on half-set properties.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(quameVik.AppUnion.RingMakerFormAndroid));
            this.selectMusicButton = new quameVik.Components.tbButton();
            this.playButton = new quameVik.Components.tbButton();
            this.setStartButton = new quameVik.Components.tbButton();
            this.setEndButton = new quameVik.Components.tbButton();
            this.browseButton = new quameVik.Components.tbButton();
            this.syncButton = new quameVik.Components.tbButton();
            this.cancelButton = new quameVik.Components.tbButton();
            this.playbackTimer = new System.Windows.Forms.Timer(this.components);
            this.transferButton = new quameVik.Components.tbButton();
            this.timeLabel = new System.Windows.Forms.Label();
            this.startMinuteBox = new System.Windows.Forms.NumericUpDown();
            this.startLabel = new System.Windows.Forms.Label();
            this.startMinuteLabel = new System.Windows.Forms.Label();
            this.startSecondBox = new System.Windows.Forms.NumericUpDown();
            this.startSecondLabel = new System.Windows.Forms.Label();
            this.endSecondLabel = new System.Windows.Forms.Label();
            this.endMinutes = new System.Windows.Forms.NumericUpDown();
            this.endMinuteLabel = new System.Windows.Forms.Label();
            this.endLabel = new System.Windows.Forms.Label();
            this.endMinuteBox = new System.Windows.Forms.NumericUpDown();
            this.contextMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.editPanel = new System.Windows.Forms.Panel();
            this.pnlMusic = new quameVik.Components.tbPanel();
            this.musicNameLabel = new quameVik.Components.tbLabel();
            this.musicIconPicture = new System.Windows.Forms.PictureBox();
            this.selectFileButton = new quameVik.Components.tbButton();
            this.fadeCheckBox = new quameVik.Components.tbCheckBox();
            this.pnlTipOnForm = new quameVik.Components.tbPanel();
            this.undoButton = new quameVik.Components.tbButton();
            this.previewButton = new quameVik.Components.tbButton();
            this.endHundredthLabel = new System.Windows.Forms.Label();
            this.endHundredthBox = new System.Windows.Forms.NumericUpDown();
            this.lblToneTime = new System.Windows.Forms.Label();
            this.startHundredthBox = new System.Windows.Forms.NumericUpDown();
            this.statusLabel = new System.Windows.Forms.Label();
            this.conversionWorker = new System.ComponentModel.BackgroundWorker();
            this.ringPanel = new tbRingPanel();
            ((System.ComponentModel.ISupportInitialize)(this.startMinuteBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.startSecondBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.endMinutes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.endMinuteBox)).BeginInit();
            this.editPanel.SuspendLayout();
            this.pnlMusic.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.musicIconPicture)).BeginInit();
            this.pnlTipOnForm.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.endHundredthBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.startHundredthBox)).BeginInit();
            this.SuspendLayout();
            // 
            // selectMusicButton
            // 
            this.selectMusicButton.BackColor = System.Drawing.Color.Transparent;
            this.selectMusicButton.BindingForm = null;
            this.selectMusicButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(75864), 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.selectMusicButton.Location = new System.Drawing.Point(15, 4);
            this.selectMusicButton.Name = ResourceStrings.StringTable.GetString(75872);
            this.selectMusicButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.selectMusicButton.Selectable = true;
            this.selectMusicButton.Size = new System.Drawing.Size(85, 25);
            this.selectMusicButton.TabIndex = 3;
            this.selectMusicButton.tbAdriftIconWhenHover = false;
            this.selectMusicButton.tbAutoSize = false;
            this.selectMusicButton.tbAutoSizeEx = true;
            this.selectMusicButton.tbBackgroundImage = GetWhiteButtonImage();
            this.selectMusicButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.selectMusicButton.tbBadgeNumber = 0;
            this.selectMusicButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.selectMusicButton.tbEndEllipsis = false;
            this.selectMusicButton.tbIconHoldPlace = true;
            this.selectMusicButton.tbIconImage = quameVik.AppUnion.Properties.Resources.btn_selectmusic_4;
            this.selectMusicButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.selectMusicButton.tbIconImageState = quameVik.Components.ImageState.FourState;
            this.selectMusicButton.tbIconMore = false;
            this.selectMusicButton.tbIconMouseDown = null;
            this.selectMusicButton.tbIconMouseHover = null;
            this.selectMusicButton.tbIconMouseLeave = null;
            this.selectMusicButton.tbIconPlaceText = 2;
            this.selectMusicButton.tbIconReadOnly = null;
            this.selectMusicButton.tbImageMouseDown = null;
            this.selectMusicButton.tbImageMouseHover = null;
            this.selectMusicButton.tbImageMouseLeave = null;
            this.selectMusicButton.tbReadOnly = false;
            this.selectMusicButton.tbReadOnlyText = false;
            this.selectMusicButton.tbShadow = false;
            this.selectMusicButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.selectMusicButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.selectMusicButton.tbShowNew = false;
            this.selectMusicButton.tbShowToolTipOnButton = false;
            this.selectMusicButton.tbSplit = ResourceStrings.StringTable.GetString(75908);
            this.selectMusicButton.tbText = ResourceStrings.StringTable.GetString(75934);
            this.selectMusicButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectMusicButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(82)))), ((int)(((byte)(82)))), ((int)(((byte)(82)))));
            this.selectMusicButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(189)))), ((int)(((byte)(195)))), ((int)(((byte)(204)))));
            this.selectMusicButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(22)))), ((int)(((byte)(22)))));
            this.selectMusicButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(22)))), ((int)(((byte)(22)))));
            this.selectMusicButton.tbTextMouseDownPlace = 2;
            this.selectMusicButton.tbToolTip = "";
            this.selectMusicButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.selectMusicButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(75946), 9F);
            this.selectMusicButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectMusicButton.Click += new System.EventHandler(this.selectMusicButton_Click);
            // 
            // playButton
            // 
            this.playButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.playButton.BackColor = System.Drawing.Color.Transparent;
            this.playButton.BindingForm = null;
            this.playButton.Enabled = false;
            this.playButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(75954), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.playButton.Location = new System.Drawing.Point(57, 189);
            this.playButton.Name = ResourceStrings.StringTable.GetString(75962);
            this.playButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.playButton.Selectable = true;
            this.playButton.Size = new System.Drawing.Size(86, 27);
            this.playButton.TabIndex = 4;
            this.playButton.Tag = ResourceStrings.StringTable.GetString(75980);
            this.playButton.tbAdriftIconWhenHover = false;
            this.playButton.tbAutoSize = false;
            this.playButton.tbAutoSizeEx = false;
            this.playButton.tbBackgroundImage = GetWhiteButtonImage();
            this.playButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.playButton.tbBadgeNumber = 0;
            this.playButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.playButton.tbEndEllipsis = false;
            this.playButton.tbIconHoldPlace = true;
            this.playButton.tbIconImage = null;
            this.playButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.playButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.playButton.tbIconMore = false;
            this.playButton.tbIconMouseDown = null;
            this.playButton.tbIconMouseHover = null;
            this.playButton.tbIconMouseLeave = null;
            this.playButton.tbIconPlaceText = 2;
            this.playButton.tbIconReadOnly = null;
            this.playButton.tbImageMouseDown = null;
            this.playButton.tbImageMouseHover = null;
            this.playButton.tbImageMouseLeave = null;
            this.playButton.tbReadOnly = false;
            this.playButton.tbReadOnlyText = false;
            this.playButton.tbShadow = false;
            this.playButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.playButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.playButton.tbShowNew = false;
            this.playButton.tbShowToolTipOnButton = false;
            this.playButton.tbSplit = ResourceStrings.StringTable.GetString(75992);
            this.playButton.tbText = ResourceStrings.StringTable.GetString(76010);
            this.playButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.playButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.playButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.playButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.playButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.playButton.tbTextMouseDownPlace = 0;
            this.playButton.tbToolTip = "";
            this.playButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.playButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76018), 9F);
            this.playButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.playButton.Click += new System.EventHandler(this.playButton_Click);
            // 
            // setStartButton
            // 
            this.setStartButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.setStartButton.BackColor = System.Drawing.Color.Transparent;
            this.setStartButton.BindingForm = null;
            this.setStartButton.Enabled = false;
            this.setStartButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76026), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.setStartButton.Location = new System.Drawing.Point(154, 189);
            this.setStartButton.Name = ResourceStrings.StringTable.GetString(76034);
            this.setStartButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.setStartButton.Selectable = true;
            this.setStartButton.Size = new System.Drawing.Size(96, 27);
            this.setStartButton.TabIndex = 5;
            this.setStartButton.tbAdriftIconWhenHover = false;
            this.setStartButton.tbAutoSize = false;
            this.setStartButton.tbAutoSizeEx = false;
            this.setStartButton.tbBackgroundImage = quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.setStartButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.setStartButton.tbBadgeNumber = 0;
            this.setStartButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.setStartButton.tbEndEllipsis = false;
            this.setStartButton.tbIconHoldPlace = true;
            this.setStartButton.tbIconImage = null;
            this.setStartButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.setStartButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.setStartButton.tbIconMore = false;
            this.setStartButton.tbIconMouseDown = null;
            this.setStartButton.tbIconMouseHover = null;
            this.setStartButton.tbIconMouseLeave = null;
            this.setStartButton.tbIconPlaceText = 2;
            this.setStartButton.tbIconReadOnly = null;
            this.setStartButton.tbImageMouseDown = null;
            this.setStartButton.tbImageMouseHover = null;
            this.setStartButton.tbImageMouseLeave = null;
            this.setStartButton.tbReadOnly = false;
            this.setStartButton.tbReadOnlyText = false;
            this.setStartButton.tbShadow = false;
            this.setStartButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.setStartButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.setStartButton.tbShowNew = false;
            this.setStartButton.tbShowToolTipOnButton = false;
            this.setStartButton.tbSplit = ResourceStrings.StringTable.GetString(76060);
            this.setStartButton.tbText = ResourceStrings.StringTable.GetString(76078);
            this.setStartButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.setStartButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setStartButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setStartButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setStartButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setStartButton.tbTextMouseDownPlace = 0;
            this.setStartButton.tbToolTip = "";
            this.setStartButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.setStartButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76090), 9F);
            this.setStartButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.setStartButton.Click += new System.EventHandler(this.setStartButton_Click);
            // 
            // setEndButton
            // 
            this.setEndButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.setEndButton.BackColor = System.Drawing.Color.Transparent;
            this.setEndButton.BindingForm = null;
            this.setEndButton.Enabled = false;
            this.setEndButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76098), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.setEndButton.Location = new System.Drawing.Point(261, 189);
            this.setEndButton.Name = ResourceStrings.StringTable.GetString(76106);
            this.setEndButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.setEndButton.Selectable = true;
            this.setEndButton.Size = new System.Drawing.Size(96, 27);
            this.setEndButton.TabIndex = 6;
            this.setEndButton.tbAdriftIconWhenHover = false;
            this.setEndButton.tbAutoSize = false;
            this.setEndButton.tbAutoSizeEx = false;
            this.setEndButton.tbBackgroundImage = quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.setEndButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.setEndButton.tbBadgeNumber = 0;
            this.setEndButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.setEndButton.tbEndEllipsis = false;
            this.setEndButton.tbIconHoldPlace = true;
            this.setEndButton.tbIconImage = null;
            this.setEndButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.setEndButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.setEndButton.tbIconMore = false;
            this.setEndButton.tbIconMouseDown = null;
            this.setEndButton.tbIconMouseHover = null;
            this.setEndButton.tbIconMouseLeave = null;
            this.setEndButton.tbIconPlaceText = 2;
            this.setEndButton.tbIconReadOnly = null;
            this.setEndButton.tbImageMouseDown = null;
            this.setEndButton.tbImageMouseHover = null;
            this.setEndButton.tbImageMouseLeave = null;
            this.setEndButton.tbReadOnly = false;
            this.setEndButton.tbReadOnlyText = false;
            this.setEndButton.tbShadow = false;
            this.setEndButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.setEndButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.setEndButton.tbShowNew = false;
            this.setEndButton.tbShowToolTipOnButton = false;
            this.setEndButton.tbSplit = ResourceStrings.StringTable.GetString(76128);
            this.setEndButton.tbText = ResourceStrings.StringTable.GetString(76146);
            this.setEndButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.setEndButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setEndButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setEndButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setEndButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.setEndButton.tbTextMouseDownPlace = 0;
            this.setEndButton.tbToolTip = "";
            this.setEndButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.setEndButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76158), 9F);
            this.setEndButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.setEndButton.Click += new System.EventHandler(this.setEndButton_Click);
            // 
            // btnExport
            // 
            this.browseButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.browseButton.BackColor = System.Drawing.Color.Transparent;
            this.browseButton.BindingForm = null;
            this.browseButton.Enabled = false;
            this.browseButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.browseButton.Location = new System.Drawing.Point(257, 336);
            this.browseButton.Name = "btnExport";
            this.browseButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.browseButton.Selectable = true;
            this.browseButton.Size = new System.Drawing.Size(63, 27);
            this.browseButton.TabIndex = 9;
            this.browseButton.tbAdriftIconWhenHover = false;
            this.browseButton.tbAutoSize = false;
            this.browseButton.tbAutoSizeEx = true;
            this.browseButton.tbBackgroundImage = quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.browseButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.browseButton.tbBadgeNumber = 0;
            this.browseButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.browseButton.tbEndEllipsis = false;
            this.browseButton.tbIconHoldPlace = true;
            this.browseButton.tbIconImage = null;
            this.browseButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.browseButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.browseButton.tbIconMore = false;
            this.browseButton.tbIconMouseDown = null;
            this.browseButton.tbIconMouseHover = null;
            this.browseButton.tbIconMouseLeave = null;
            this.browseButton.tbIconPlaceText = 2;
            this.browseButton.tbIconReadOnly = null;
            this.browseButton.tbImageMouseDown = null;
            this.browseButton.tbImageMouseHover = null;
            this.browseButton.tbImageMouseLeave = null;
            this.browseButton.tbReadOnly = false;
            this.browseButton.tbReadOnlyText = false;
            this.browseButton.tbShadow = false;
            this.browseButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.browseButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.browseButton.tbShowNew = false;
            this.browseButton.tbShowToolTipOnButton = false;
            this.browseButton.tbSplit = ResourceStrings.StringTable.GetString(76210);
            this.browseButton.tbText = ResourceStrings.StringTable.GetString(76236);
            this.browseButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.browseButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.browseButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.browseButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.browseButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.browseButton.tbTextMouseDownPlace = 0;
            this.browseButton.tbToolTip = "";
            this.browseButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.browseButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76248), 9F);
            this.browseButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.browseButton.Click += new System.EventHandler(this.browseButton_Click);
            this.browseButton.SizeChanged += new System.EventHandler(this.Button_SizeChanged);
            // 
            // btnRemove
            // 
            this.syncButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.syncButton.BackColor = System.Drawing.Color.Transparent;
            this.syncButton.BindingForm = null;
            this.syncButton.Enabled = false;
            this.syncButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.syncButton.Location = new System.Drawing.Point(362, 336);
            this.syncButton.Name = "btnRemove";
            this.syncButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.syncButton.Selectable = true;
            this.syncButton.Size = new System.Drawing.Size(63, 27);
            this.syncButton.TabIndex = 10;
            this.syncButton.tbAdriftIconWhenHover = false;
            this.syncButton.tbAutoSize = false;
            this.syncButton.tbAutoSizeEx = true;
            this.syncButton.tbBackgroundImage = GetWhiteButtonImage();
            this.syncButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.syncButton.tbBadgeNumber = 0;
            this.syncButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.syncButton.tbEndEllipsis = false;
            this.syncButton.tbIconHoldPlace = true;
            this.syncButton.tbIconImage = null;
            this.syncButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.syncButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.syncButton.tbIconMore = false;
            this.syncButton.tbIconMouseDown = null;
            this.syncButton.tbIconMouseHover = null;
            this.syncButton.tbIconMouseLeave = null;
            this.syncButton.tbIconPlaceText = 2;
            this.syncButton.tbIconReadOnly = null;
            this.syncButton.tbImageMouseDown = null;
            this.syncButton.tbImageMouseHover = null;
            this.syncButton.tbImageMouseLeave = null;
            this.syncButton.tbReadOnly = false;
            this.syncButton.tbReadOnlyText = false;
            this.syncButton.tbShadow = false;
            this.syncButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.syncButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.syncButton.tbShowNew = false;
            this.syncButton.tbShowToolTipOnButton = false;
            this.syncButton.tbSplit = ResourceStrings.StringTable.GetString(76302);
            this.syncButton.tbText = ResourceStrings.StringTable.GetString(76328);
            this.syncButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.syncButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.syncButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.syncButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.syncButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.syncButton.tbTextMouseDownPlace = 0;
            this.syncButton.tbToolTip = "";
            this.syncButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.syncButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76340), 9F);
            this.syncButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.syncButton.Click += new System.EventHandler(this.syncButton_Click);
            this.syncButton.SizeChanged += new System.EventHandler(this.Button_SizeChanged);
            // 
            // export
            // 
            this.cancelButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cancelButton.BackColor = System.Drawing.Color.Transparent;
            this.cancelButton.BindingForm = null;
            this.cancelButton.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.cancelButton.Location = new System.Drawing.Point(495, 336);
            this.cancelButton.Name = "export";
            this.cancelButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.cancelButton.Selectable = true;
            this.cancelButton.Size = new System.Drawing.Size(74, 27);
            this.cancelButton.TabIndex = 11;
            this.cancelButton.tbAdriftIconWhenHover = false;
            this.cancelButton.tbAutoSize = false;
            this.cancelButton.tbAutoSizeEx = false;
            this.cancelButton.tbBackgroundImage = GetWhiteButtonImage();
            this.cancelButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.cancelButton.tbBadgeNumber = 0;
            this.cancelButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.cancelButton.tbEndEllipsis = false;
            this.cancelButton.tbIconHoldPlace = true;
            this.cancelButton.tbIconImage = null;
            this.cancelButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.cancelButton.tbIconMore = false;
            this.cancelButton.tbIconMouseDown = null;
            this.cancelButton.tbIconMouseHover = null;
            this.cancelButton.tbIconMouseLeave = null;
            this.cancelButton.tbIconPlaceText = 2;
            this.cancelButton.tbIconReadOnly = null;
            this.cancelButton.tbImageMouseDown = null;
            this.cancelButton.tbImageMouseHover = null;
            this.cancelButton.tbImageMouseLeave = null;
            this.cancelButton.tbReadOnly = false;
            this.cancelButton.tbReadOnlyText = false;
            this.cancelButton.tbShadow = false;
            this.cancelButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.cancelButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.cancelButton.tbShowNew = false;
            this.cancelButton.tbShowToolTipOnButton = false;
            this.cancelButton.tbSplit = ResourceStrings.StringTable.GetString(76378);
            this.cancelButton.tbText = ResourceStrings.StringTable.GetString(76404);
            this.cancelButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.cancelButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.cancelButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.cancelButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.cancelButton.tbTextMouseDownPlace = 0;
            this.cancelButton.tbToolTip = "";
            this.cancelButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.cancelButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76412), 9F);
            this.cancelButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cancelButton.Click += new System.EventHandler(this.cancelButton_Click);
            // 
            // playbackTimer
            // 
            this.playbackTimer.Interval = 500;
            this.playbackTimer.Tick += new System.EventHandler(this.playbackTimer_Tick);
            // 
            // transferButton
            // 
            this.transferButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.transferButton.BackColor = System.Drawing.Color.Transparent;
            this.transferButton.BindingForm = null;
            this.transferButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76420), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.transferButton.Location = new System.Drawing.Point(584, 2);
            this.transferButton.Name = ResourceStrings.StringTable.GetString(76428);
            this.transferButton.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.transferButton.Selectable = true;
            this.transferButton.Size = new System.Drawing.Size(24, 24);
            this.transferButton.TabIndex = 14;
            this.transferButton.TabStop = false;
            this.transferButton.tbAdriftIconWhenHover = false;
            this.transferButton.tbAutoSize = true;
            this.transferButton.tbAutoSizeEx = false;
            this.transferButton.tbBackgroundImage = GetCloseButtonImage();
            this.transferButton.tbBackgroundImageState = quameVik.Components.ImageState.ThreeState;
            this.transferButton.tbBadgeNumber = 0;
            this.transferButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.transferButton.tbEndEllipsis = false;
            this.transferButton.tbIconHoldPlace = true;
            this.transferButton.tbIconImage = null;
            this.transferButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.transferButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.transferButton.tbIconMore = false;
            this.transferButton.tbIconMouseDown = null;
            this.transferButton.tbIconMouseHover = null;
            this.transferButton.tbIconMouseLeave = null;
            this.transferButton.tbIconPlaceText = 2;
            this.transferButton.tbIconReadOnly = null;
            this.transferButton.tbImageMouseDown = null;
            this.transferButton.tbImageMouseHover = null;
            this.transferButton.tbImageMouseLeave = null;
            this.transferButton.tbReadOnly = false;
            this.transferButton.tbReadOnlyText = false;
            this.transferButton.tbShadow = false;
            this.transferButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.transferButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.transferButton.tbShowNew = false;
            this.transferButton.tbShowToolTipOnButton = false;
            this.transferButton.tbSplit = ResourceStrings.StringTable.GetString(76450);
            this.transferButton.tbText = "";
            this.transferButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.transferButton.tbTextColor = System.Drawing.Color.White;
            this.transferButton.tbTextColorDisable = System.Drawing.Color.White;
            this.transferButton.tbTextColorDown = System.Drawing.Color.White;
            this.transferButton.tbTextColorHover = System.Drawing.Color.White;
            this.transferButton.tbTextMouseDownPlace = 0;
            this.transferButton.tbToolTip = "";
            this.transferButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.transferButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(76468), 9F);
            this.transferButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // timeLabel
            // 
            this.timeLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.timeLabel.AutoSize = true;
            this.timeLabel.BackColor = System.Drawing.Color.Transparent;
            this.timeLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.timeLabel.Location = new System.Drawing.Point(448, 254);
            this.timeLabel.Name = ResourceStrings.StringTable.GetString(76476);
            this.timeLabel.Size = new System.Drawing.Size(101, 12);
            this.timeLabel.TabIndex = 15;
            this.timeLabel.Text = ResourceStrings.StringTable.GetString(76506);
            // 
            // numericUpDown1
            // 
            this.startMinuteBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.startMinuteBox.Enabled = false;
            this.startMinuteBox.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.startMinuteBox.Location = new System.Drawing.Point(103, 249);
            this.startMinuteBox.Name = "numericUpDown1";
            this.startMinuteBox.Size = new System.Drawing.Size(38, 21);
            this.startMinuteBox.TabIndex = 16;
            this.startMinuteBox.ValueChanged += new System.EventHandler(this.Count_ValueChanged);
            // 
            // startLabel
            // 
            this.startLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.startLabel.BackColor = System.Drawing.Color.Transparent;
            this.startLabel.Location = new System.Drawing.Point(36, 252);
            this.startLabel.Name = ResourceStrings.StringTable.GetString(76562);
            this.startLabel.Size = new System.Drawing.Size(61, 15);
            this.startLabel.TabIndex = 18;
            this.startLabel.Text = ResourceStrings.StringTable.GetString(76582);
            this.startLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // startMinuteLabel
            // 
            this.startMinuteLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.startMinuteLabel.BackColor = System.Drawing.Color.Transparent;
            this.startMinuteLabel.Location = new System.Drawing.Point(143, 252);
            this.startMinuteLabel.Name = ResourceStrings.StringTable.GetString(76592);
            this.startMinuteLabel.Size = new System.Drawing.Size(48, 15);
            this.startMinuteLabel.TabIndex = 19;
            this.startMinuteLabel.Text = ResourceStrings.StringTable.GetString(76624);
            this.startMinuteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // startSecondBox
            // 
            this.startSecondBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.startSecondBox.Enabled = false;
            this.startSecondBox.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.startSecondBox.Location = new System.Drawing.Point(206, 249);
            this.startSecondBox.Name = ResourceStrings.StringTable.GetString(76630);
            this.startSecondBox.Size = new System.Drawing.Size(38, 21);
            this.startSecondBox.TabIndex = 20;
            this.startSecondBox.ValueChanged += new System.EventHandler(this.startSecondBox_ValueChanged);
            // 
            // startSecondLabel
            // 
            this.startSecondLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.startSecondLabel.BackColor = System.Drawing.Color.Transparent;
            this.startSecondLabel.Location = new System.Drawing.Point(245, 252);
            this.startSecondLabel.Name = ResourceStrings.StringTable.GetString(76662);
            this.startSecondLabel.Size = new System.Drawing.Size(50, 15);
            this.startSecondLabel.TabIndex = 21;
            this.startSecondLabel.Text = ResourceStrings.StringTable.GetString(76694);
            this.startSecondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // endSecondLabel
            // 
            this.endSecondLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endSecondLabel.BackColor = System.Drawing.Color.Transparent;
            this.endSecondLabel.Location = new System.Drawing.Point(245, 291);
            this.endSecondLabel.Name = ResourceStrings.StringTable.GetString(76700);
            this.endSecondLabel.Size = new System.Drawing.Size(49, 15);
            this.endSecondLabel.TabIndex = 26;
            this.endSecondLabel.Text = ResourceStrings.StringTable.GetString(76728);
            this.endSecondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // endMinutes
            // 
            this.endMinutes.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endMinutes.Enabled = false;
            this.endMinutes.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.endMinutes.Location = new System.Drawing.Point(206, 288);
            this.endMinutes.Name = ResourceStrings.StringTable.GetString(76734);
            this.endMinutes.Size = new System.Drawing.Size(38, 21);
            this.endMinutes.TabIndex = 25;
            this.endMinutes.ValueChanged += new System.EventHandler(this.endMinutes_ValueChanged);
            // 
            // endMinuteLabel
            // 
            this.endMinuteLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endMinuteLabel.BackColor = System.Drawing.Color.Transparent;
            this.endMinuteLabel.Location = new System.Drawing.Point(143, 291);
            this.endMinuteLabel.Name = ResourceStrings.StringTable.GetString(76762);
            this.endMinuteLabel.Size = new System.Drawing.Size(47, 15);
            this.endMinuteLabel.TabIndex = 24;
            this.endMinuteLabel.Text = ResourceStrings.StringTable.GetString(76790);
            this.endMinuteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // endLabel
            // 
            this.endLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endLabel.BackColor = System.Drawing.Color.Transparent;
            this.endLabel.Location = new System.Drawing.Point(28, 291);
            this.endLabel.Name = ResourceStrings.StringTable.GetString(76796);
            this.endLabel.Size = new System.Drawing.Size(69, 15);
            this.endLabel.TabIndex = 23;
            this.endLabel.Text = ResourceStrings.StringTable.GetString(76812);
            this.endLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // endMinuteBox
            // 
            this.endMinuteBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endMinuteBox.Enabled = false;
            this.endMinuteBox.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.endMinuteBox.Location = new System.Drawing.Point(103, 288);
            this.endMinuteBox.Name = ResourceStrings.StringTable.GetString(76822);
            this.endMinuteBox.Size = new System.Drawing.Size(38, 21);
            this.endMinuteBox.TabIndex = 22;
            this.endMinuteBox.ValueChanged += new System.EventHandler(this.endMinuteBox_ValueChanged);
            // 
            // contextMenu
            // 
            this.contextMenu.Name = ResourceStrings.StringTable.GetString(76850);
            this.contextMenu.Size = new System.Drawing.Size(61, 4);
            // 
            // pnlTip
            // 
            this.editPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.editPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(247)))));
            this.editPanel.Controls.Add(this.pnlMusic);
            this.editPanel.Controls.Add(this.fadeCheckBox);
            this.editPanel.Controls.Add(this.pnlTipOnForm);
            this.editPanel.Controls.Add(this.startSecondLabel);
            this.editPanel.Controls.Add(this.undoButton);
            this.editPanel.Controls.Add(this.previewButton);
            this.editPanel.Controls.Add(this.endSecondLabel);
            this.editPanel.Controls.Add(this.endMinutes);
            this.editPanel.Controls.Add(this.endMinuteLabel);
            this.editPanel.Controls.Add(this.endLabel);
            this.editPanel.Controls.Add(this.playButton);
            this.editPanel.Controls.Add(this.endMinuteBox);
            this.editPanel.Controls.Add(this.setStartButton);
            this.editPanel.Controls.Add(this.setEndButton);
            this.editPanel.Controls.Add(this.startSecondBox);
            this.editPanel.Controls.Add(this.startMinuteLabel);
            this.editPanel.Controls.Add(this.startLabel);
            this.editPanel.Controls.Add(this.browseButton);
            this.editPanel.Controls.Add(this.startMinuteBox);
            this.editPanel.Controls.Add(this.syncButton);
            this.editPanel.Controls.Add(this.cancelButton);
            this.editPanel.Controls.Add(this.ringPanel);
            this.editPanel.Controls.Add(this.timeLabel);
            this.editPanel.Controls.Add(this.endHundredthLabel);
            this.editPanel.Controls.Add(this.endHundredthBox);
            this.editPanel.Controls.Add(this.lblToneTime);
            this.editPanel.Controls.Add(this.startHundredthBox);
            this.editPanel.Location = new System.Drawing.Point(1, 31);
            this.editPanel.Name = "pnlTip";
            this.editPanel.Size = new System.Drawing.Size(608, 384);
            this.editPanel.TabIndex = 27;
            // 
            // pnlMusic
            // 
            this.pnlMusic.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlMusic.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(247)))));
            this.pnlMusic.Controls.Add(this.musicNameLabel);
            this.pnlMusic.Controls.Add(this.musicIconPicture);
            this.pnlMusic.Controls.Add(this.selectFileButton);
            this.pnlMusic.Location = new System.Drawing.Point(0, 34);
            this.pnlMusic.Name = ResourceStrings.StringTable.GetString(76906);
            this.pnlMusic.Size = new System.Drawing.Size(608, 350);
            this.pnlMusic.SizeMode = quameVik.Components.tbPanel.tbSizeMode.StretchImage;
            this.pnlMusic.TabIndex = 32;
            SetPanelBackgroundImage(this.pnlMusic, null);
            this.pnlMusic.tbShowWatermark = false;
            this.pnlMusic.tbSplit = ResourceStrings.StringTable.GetString(76938);
            this.pnlMusic.tbWatermark = null;
            this.pnlMusic.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft;
            this.pnlMusic.tbWatermarkLocation = new System.Drawing.Point(0, 0);
            // 
            // musicNameLabel
            // 
            this.musicNameLabel.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.musicNameLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(82)))), ((int)(((byte)(82)))), ((int)(((byte)(82)))));
            this.musicNameLabel.Location = new System.Drawing.Point(30, 28);
            this.musicNameLabel.Name = ResourceStrings.StringTable.GetString(76956);
            this.musicNameLabel.Size = new System.Drawing.Size(549, 23);
            this.musicNameLabel.TabIndex = 3;
            SetLabelAdriftWhenHover(this.musicNameLabel, false);
            SetLabelAutoEllipsis(this.musicNameLabel, false);
            SetLabelAutoSize(this.musicNameLabel, false);
            this.musicNameLabel.tbHideImage = false;
            this.musicNameLabel.tbIconImage = null;
            this.musicNameLabel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            SetLabelIconPlaceText(this.musicNameLabel, 5);
            this.musicNameLabel.tbShadow = false;
            this.musicNameLabel.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            SetLabelShadowOffset(this.musicNameLabel, new System.Drawing.Point(1, 1));
            this.musicNameLabel.tbShowScrolling = false;
            this.musicNameLabel.Text = ResourceStrings.StringTable.GetString(76988);
            this.musicNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // musicIconPicture
            // 
            this.musicIconPicture.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.musicIconPicture.Image = GetMusicIconImage();
            this.musicIconPicture.Location = new System.Drawing.Point(204, -93);
            this.musicIconPicture.Name = ResourceStrings.StringTable.GetString(77040);
            this.musicIconPicture.Size = new System.Drawing.Size(200, 115);
            this.musicIconPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.musicIconPicture.TabIndex = 1;
            this.musicIconPicture.TabStop = false;
            // 
            // selectFileButton
            // 
            this.selectFileButton.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.selectFileButton.BackColor = System.Drawing.Color.Transparent;
            this.selectFileButton.BindingForm = null;
            this.selectFileButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(77072), 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.selectFileButton.Location = new System.Drawing.Point(206, 64);
            this.selectFileButton.Name = ResourceStrings.StringTable.GetString(77080);
            this.selectFileButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.selectFileButton.Selectable = true;
            this.selectFileButton.Size = new System.Drawing.Size(196, 39);
            this.selectFileButton.TabIndex = 0;
            this.selectFileButton.tbAdriftIconWhenHover = false;
            this.selectFileButton.tbAutoSize = false;
            this.selectFileButton.tbAutoSizeEx = false;
            this.selectFileButton.tbBackgroundImage = quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.selectFileButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.selectFileButton.tbBadgeNumber = 0;
            this.selectFileButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.selectFileButton.tbEndEllipsis = false;
            this.selectFileButton.tbIconHoldPlace = true;
            this.selectFileButton.tbIconImage = null;
            this.selectFileButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectFileButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.selectFileButton.tbIconMore = false;
            this.selectFileButton.tbIconMouseDown = null;
            this.selectFileButton.tbIconMouseHover = null;
            this.selectFileButton.tbIconMouseLeave = null;
            this.selectFileButton.tbIconPlaceText = 2;
            this.selectFileButton.tbIconReadOnly = null;
            this.selectFileButton.tbImageMouseDown = null;
            this.selectFileButton.tbImageMouseHover = null;
            this.selectFileButton.tbImageMouseLeave = null;
            this.selectFileButton.tbReadOnly = false;
            this.selectFileButton.tbReadOnlyText = false;
            this.selectFileButton.tbShadow = false;
            this.selectFileButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.selectFileButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.selectFileButton.tbShowNew = false;
            this.selectFileButton.tbShowToolTipOnButton = false;
            this.selectFileButton.tbSplit = ResourceStrings.StringTable.GetString(77112);
            this.selectFileButton.tbText = ResourceStrings.StringTable.GetString(77130);
            this.selectFileButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectFileButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(82)))), ((int)(((byte)(82)))), ((int)(((byte)(82)))));
            this.selectFileButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(82)))), ((int)(((byte)(82)))), ((int)(((byte)(82)))));
            this.selectFileButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(82)))), ((int)(((byte)(82)))), ((int)(((byte)(82)))));
            this.selectFileButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(82)))), ((int)(((byte)(82)))), ((int)(((byte)(82)))));
            this.selectFileButton.tbTextMouseDownPlace = 0;
            this.selectFileButton.tbToolTip = "";
            this.selectFileButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.selectFileButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(77148), 9F);
            this.selectFileButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.selectFileButton.Click += new System.EventHandler(this.selectFileButton_Click);
            // 
            // btnClip
            // 
            this.fadeCheckBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.fadeCheckBox.Appearance = System.Windows.Forms.Appearance.Button;
            this.fadeCheckBox.Checked = true;
            this.fadeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked;
            this.fadeCheckBox.ForeColor_Checked = System.Drawing.SystemColors.ControlText;
            this.fadeCheckBox.Location = new System.Drawing.Point(35, 338);
            this.fadeCheckBox.Name = "btnImportSourch";
            this.fadeCheckBox.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.fadeCheckBox.Size = new System.Drawing.Size(104, 22);
            this.fadeCheckBox.TabIndex = 33;
            this.fadeCheckBox.tbAdriftIconWhenHover = false;
            this.fadeCheckBox.tbAutoSize = false;
            this.fadeCheckBox.tbAutoSizeEx = true;
            this.fadeCheckBox.tbIconChecked = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.GetString(77178))));
            this.fadeCheckBox.tbIconCheckedMouseDown = null;
            this.fadeCheckBox.tbIconCheckedMouseHover = null;
            this.fadeCheckBox.tbIconCheckedMouseLeave = null;
            this.fadeCheckBox.tbIconCheckedState = quameVik.Components.ImageState.FourState;
            this.fadeCheckBox.tbIconHoldPlace = true;
            this.fadeCheckBox.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.fadeCheckBox.tbIconIndeterminate = ((System.Drawing.Image)(resources.GetObject(ResourceStrings.StringTable.GetString(77228))));
            this.fadeCheckBox.tbIconIndeterminateMouseDown = null;
            this.fadeCheckBox.tbIconIndeterminateMouseHover = null;
            this.fadeCheckBox.tbIconIndeterminateMouseLeave = null;
            this.fadeCheckBox.tbIconIndeterminateState = quameVik.Components.ImageState.FourState;
            this.fadeCheckBox.tbIconPlaceText = 1;
            this.fadeCheckBox.tbIconUnChecked = ((System.Drawing.Image)(resources.GetObject("btnClip.tbIconUnChecked")));
            this.fadeCheckBox.tbIconUnCheckedMouseDown = null;
            this.fadeCheckBox.tbIconUnCheckedMouseHover = null;
            this.fadeCheckBox.tbIconUnCheckedMouseLeave = null;
            this.fadeCheckBox.tbIconUnCheckedState = quameVik.Components.ImageState.FourState;
            this.fadeCheckBox.tbImageBackground = null;
            this.fadeCheckBox.tbImageBackgroundState = quameVik.Components.ImageState.TwoState;
            this.fadeCheckBox.tbImageCheckedMouseDown = null;
            this.fadeCheckBox.tbImageCheckedMouseHover = null;
            this.fadeCheckBox.tbImageCheckedMouseLeave = null;
            this.fadeCheckBox.tbImageUnCheckedMouseDown = null;
            this.fadeCheckBox.tbImageUnCheckedMouseHover = null;
            this.fadeCheckBox.tbImageUnCheckedMouseLeave = null;
            this.fadeCheckBox.tbReadOnly = false;
            this.fadeCheckBox.tbShadow = false;
            this.fadeCheckBox.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.fadeCheckBox.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.fadeCheckBox.tbSplit = ResourceStrings.StringTable.GetString(77344);
            this.fadeCheckBox.tbToolTip = "";
            this.fadeCheckBox.Text = ResourceStrings.StringTable.GetString(77362);
            this.fadeCheckBox.UseVisualStyleBackColor = true;
            this.fadeCheckBox.Visible = false;
            // 
            // panelTipOnForm
            // 
            this.pnlTipOnForm.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.pnlTipOnForm.Controls.Add(this.selectMusicButton);
            this.pnlTipOnForm.Location = new System.Drawing.Point(0, 1);
            this.pnlTipOnForm.Name = "panelTipOnForm";
            this.pnlTipOnForm.Size = new System.Drawing.Size(608, 33);
            this.pnlTipOnForm.SizeMode = quameVik.Components.tbPanel.tbSizeMode.StretchImage;
            this.pnlTipOnForm.TabIndex = 32;
            SetPanelBackgroundImage(this.pnlTipOnForm, GetNavigationPanelBackground());
            this.pnlTipOnForm.tbShowWatermark = false;
            this.pnlTipOnForm.tbSplit = ResourceStrings.StringTable.GetString(77394);
            this.pnlTipOnForm.tbWatermark = null;
            this.pnlTipOnForm.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft;
            this.pnlTipOnForm.tbWatermarkLocation = new System.Drawing.Point(0, 0);
            // 
            // undoButton
            // 
            this.undoButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.undoButton.BackColor = System.Drawing.Color.Transparent;
            this.undoButton.BindingForm = null;
            this.undoButton.Enabled = false;
            this.undoButton.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(77412), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.undoButton.Location = new System.Drawing.Point(465, 189);
            this.undoButton.Name = ResourceStrings.StringTable.GetString(77420);
            this.undoButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.undoButton.Selectable = true;
            this.undoButton.Size = new System.Drawing.Size(86, 27);
            this.undoButton.TabIndex = 29;
            this.undoButton.Tag = ResourceStrings.StringTable.GetString(77448);
            this.undoButton.tbAdriftIconWhenHover = false;
            this.undoButton.tbAutoSize = false;
            this.undoButton.tbAutoSizeEx = false;
            this.undoButton.tbBackgroundImage = quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.undoButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.undoButton.tbBadgeNumber = 0;
            this.undoButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.undoButton.tbEndEllipsis = false;
            this.undoButton.tbIconHoldPlace = true;
            this.undoButton.tbIconImage = null;
            this.undoButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.undoButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.undoButton.tbIconMore = false;
            this.undoButton.tbIconMouseDown = null;
            this.undoButton.tbIconMouseHover = null;
            this.undoButton.tbIconMouseLeave = null;
            this.undoButton.tbIconPlaceText = 2;
            this.undoButton.tbIconReadOnly = null;
            this.undoButton.tbImageMouseDown = null;
            this.undoButton.tbImageMouseHover = null;
            this.undoButton.tbImageMouseLeave = null;
            this.undoButton.tbReadOnly = false;
            this.undoButton.tbReadOnlyText = false;
            this.undoButton.tbShadow = false;
            this.undoButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.undoButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.undoButton.tbShowNew = false;
            this.undoButton.tbShowToolTipOnButton = false;
            this.undoButton.tbSplit = ResourceStrings.StringTable.GetString(77460);
            this.undoButton.tbText = ResourceStrings.StringTable.GetString(77478);
            this.undoButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.undoButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.undoButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.undoButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.undoButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.undoButton.tbTextMouseDownPlace = 0;
            this.undoButton.tbToolTip = "";
            this.undoButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.undoButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(77486), 9F);
            this.undoButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.undoButton.Click += new System.EventHandler(this.undoButton_Click);
            // 
            // previewButton
            // 
            this.previewButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.previewButton.BackColor = System.Drawing.Color.Transparent;
            this.previewButton.BindingForm = null;
            this.previewButton.Enabled = false;
            this.previewButton.Location = new System.Drawing.Point(368, 189);
            this.previewButton.Name = ResourceStrings.StringTable.GetString(77494);
            this.previewButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.previewButton.Selectable = true;
            this.previewButton.Size = new System.Drawing.Size(86, 27);
            this.previewButton.TabIndex = 28;
            this.previewButton.Tag = ResourceStrings.StringTable.GetString(77520);
            this.previewButton.tbAdriftIconWhenHover = false;
            this.previewButton.tbAutoSize = false;
            this.previewButton.tbAutoSizeEx = false;
            this.previewButton.tbBackgroundImage = GetWhiteButtonImage();
            this.previewButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.previewButton.tbBadgeNumber = 0;
            this.previewButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.previewButton.tbEndEllipsis = false;
            this.previewButton.tbIconHoldPlace = true;
            this.previewButton.tbIconImage = null;
            this.previewButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.previewButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.previewButton.tbIconMore = false;
            this.previewButton.tbIconMouseDown = null;
            this.previewButton.tbIconMouseHover = null;
            this.previewButton.tbIconMouseLeave = null;
            this.previewButton.tbIconPlaceText = 2;
            this.previewButton.tbIconReadOnly = null;
            this.previewButton.tbImageMouseDown = null;
            this.previewButton.tbImageMouseHover = null;
            this.previewButton.tbImageMouseLeave = null;
            this.previewButton.tbReadOnly = false;
            this.previewButton.tbReadOnlyText = false;
            this.previewButton.tbShadow = false;
            this.previewButton.tbShadowColor = System.Drawing.Color.FromArgb(((int)(((byte)(22)))), ((int)(((byte)(74)))), ((int)(((byte)(160)))));
            this.previewButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.previewButton.tbShowNew = false;
            this.previewButton.tbShowToolTipOnButton = false;
            this.previewButton.tbSplit = ResourceStrings.StringTable.GetString(77532);
            this.previewButton.tbText = ResourceStrings.StringTable.GetString(77550);
            this.previewButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.previewButton.tbTextColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.previewButton.tbTextColorDisable = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.previewButton.tbTextColorDown = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.previewButton.tbTextColorHover = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.previewButton.tbTextMouseDownPlace = 0;
            this.previewButton.tbToolTip = "";
            this.previewButton.tbToolTipColor = System.Drawing.Color.FromArgb(((int)(((byte)(122)))), ((int)(((byte)(117)))), ((int)(((byte)(117)))));
            this.previewButton.tbToolTipFont = new System.Drawing.Font(ResourceStrings.StringTable.GetString(77558), 9F);
            this.previewButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.previewButton.Click += new System.EventHandler(this.previewButton_Click);
            // 
            // endHundredthLabel
            // 
            this.endHundredthLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endHundredthLabel.BackColor = System.Drawing.Color.Transparent;
            this.endHundredthLabel.Location = new System.Drawing.Point(357, 291);
            this.endHundredthLabel.Name = ResourceStrings.StringTable.GetString(77566);
            this.endHundredthLabel.Size = new System.Drawing.Size(88, 15);
            this.endHundredthLabel.TabIndex = 38;
            this.endHundredthLabel.Text = ResourceStrings.StringTable.GetString(77600);
            this.endHundredthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // numericUpDown2
            // 
            this.endHundredthBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.endHundredthBox.Enabled = false;
            this.endHundredthBox.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.endHundredthBox.Location = new System.Drawing.Point(310, 288);
            this.endHundredthBox.Name = "ToneTime";
            this.endHundredthBox.Size = new System.Drawing.Size(45, 21);
            this.endHundredthBox.TabIndex = 37;
            this.endHundredthBox.ValueChanged += new System.EventHandler(this.ToneTime_ValueChanged);
            // 
            // label8
            // 
            this.lblToneTime.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.lblToneTime.BackColor = System.Drawing.Color.Transparent;
            this.lblToneTime.Location = new System.Drawing.Point(357, 252);
            this.lblToneTime.Name = "label8";
            this.lblToneTime.Size = new System.Drawing.Size(88, 15);
            this.lblToneTime.TabIndex = 36;
            this.lblToneTime.Text = "Playback Time:";
            this.lblToneTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // startHundredthBox
            // 
            this.startHundredthBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.startHundredthBox.Enabled = false;
            this.startHundredthBox.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            this.startHundredthBox.Location = new System.Drawing.Point(310, 249);
            this.startHundredthBox.Name = ResourceStrings.StringTable.GetString(77688);
            this.startHundredthBox.Size = new System.Drawing.Size(45, 21);
            this.startHundredthBox.TabIndex = 35;
            this.startHundredthBox.ValueChanged += new System.EventHandler(this.startHundredthBox_ValueChanged);
            // 
            // statusLabel
            // 
            this.statusLabel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.statusLabel.BackColor = System.Drawing.Color.Transparent;
            this.statusLabel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(131)))), ((int)(((byte)(153)))), ((int)(((byte)(176)))));
            this.statusLabel.Location = new System.Drawing.Point(12, 420);
            this.statusLabel.Name = ResourceStrings.StringTable.GetString(77726);
            this.statusLabel.Size = new System.Drawing.Size(586, 19);
            this.statusLabel.TabIndex = 30;
            this.statusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // conversionWorker
            // 
            this.conversionWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(this.TransferTrackWork);
            this.conversionWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.OnTransferCompleted);
            // 
            // pnlRing
            // 
            this.ringPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right)));
            this.ringPanel.BackColor = System.Drawing.Color.Transparent;
            this.ringPanel.CurveBackground = System.Drawing.Color.FromArgb(((int)(((byte)(11)))), ((int)(((byte)(22)))), ((int)(((byte)(40)))));
            SetRingPanelEndText(this.ringPanel, "");
            SetRingPanelEndTime(this.ringPanel, 30);
            this.ringPanel.Font = new System.Drawing.Font(ResourceStrings.StringTable.GetString(77750), 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ringPanel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(86)))), ((int)(((byte)(86)))), ((int)(((byte)(86)))));
            SetRingPanelLoadingWave(this.ringPanel, false);
            SetRingPanelLoadingWaveText(this.ringPanel, ResourceStrings.StringTable.GetString(77758));
            this.ringPanel.Location = new System.Drawing.Point(44, 31);
            SetRingPanelMusicLength(this.ringPanel, 30);
            this.ringPanel.Name = ResourceStrings.StringTable.GetString(77784);
            this.ringPanel.ndIsPlay = false;
            this.ringPanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.ringPanel.Size = new System.Drawing.Size(520, 150);
            this.ringPanel.StartText = "";
            this.ringPanel.StartTime = 30;
            this.ringPanel.TabIndex = 0;
            this.ringPanel.Visible = false;
            this.ringPanel.TimeChange += new tbRingPanel.TimeChanged(this.Time_Change);
            this.ringPanel.PlayTimeChange += new tbRingPanel.PlayTimeChanged(this.PlayTime_Change);
            // 
            // RingMakerFormAndroid
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(233)))), ((int)(((byte)(237)))), ((int)(((byte)(243)))));
            this.ClientSize = new System.Drawing.Size(610, 444);
            this.Controls.Add(this.transferButton);
            this.Controls.Add(this.editPanel);
            this.Controls.Add(this.statusLabel);
            this.MinimumSize = new System.Drawing.Size(20, 66);
            this.Name = ResourceStrings.StringTable.GetString(77806);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            SetFormGuiBackground(this, quameVik.AppUnion.Properties.Resources.frm_bg_state);
            this.tbShowTitleOnForm = true;
            this.tbShowWatermark = true;
            this.tbSplit = ResourceStrings.StringTable.GetString(77850);
            this.Text = ResourceStrings.StringTable.GetString(77876);
            ((System.ComponentModel.ISupportInitialize)(this.startMinuteBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.startSecondBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.endMinutes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.endMinuteBox)).EndInit();
            this.editPanel.ResumeLayout(false);
            this.editPanel.PerformLayout();
            this.pnlMusic.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.musicIconPicture)).EndInit();
            this.pnlTipOnForm.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.endHundredthBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.startHundredthBox)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
