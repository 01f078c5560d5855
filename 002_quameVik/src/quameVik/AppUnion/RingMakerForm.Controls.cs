/*
 * Builds the dialog's whole control tree in one pass. It creates the buttons, labels, six
 * NumericUpDown fields, a tbRingPanel, a context menu and a timer. It then sets their positions,
 * looks and starting enabled state, attaches most of their events to handler methods of this form,
 * and nests them inside MainPanel, ProgressPanel and NavigationPanel. At run time, control passes
 * from these controls into the handlers. The tbRingPanel reports changes through SetSelection and
 * SeekPlayback, the spinners and buttons each call their own handler, and a 500 ms timer calls
 * OnPlaybackTimerTick once something enables it. Layout stays suspended and the ISupportInitialize
 * objects stay inside BeginInit for the whole setup, so no layout pass or value check runs on a
 * half-configured control. Most editing controls start disabled and the ring panel hidden, while a
 * panel laid over the lower area shows a tip and a single button first.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using quameVik.Components;

namespace quameVik.AppUnion
{
    public partial class RingMakerForm : tbBaseGuiForm
    {
        /// <summary>
        /// Creates a fresh object for every control field and adds each one to a parent. Calling it
        /// a second time would build a second set of controls and add them beside the first, so it
        /// belongs once in the form's construction. Every handler it attaches is attached here, so
        /// none of them can run before this method does.
        /// </summary>
        private void InitializeControls()
        {
            // A component constructed with this container as its argument registers itself in it,
            // as the context menu and timer below do, so a single Dispose of the container
            // releases both. Controls are not put in it; they are owned through the Controls
            // collections of their parents instead.
            this.components = new System.ComponentModel.Container();
            // Reads resources stored for the RingMakerForm type. Only the three FadeCheckBox icons
            // are fetched through it; every other image in this method comes from the project's
            // Properties.Resources class.
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RingMakerForm));
            // All controls are constructed before any property is set, so every object already
            // exists when a panel further down adds it as a child or a handler refers to it.
            this.WavePanel = new quameVik.AppUnion.tbRingPanel();
            this.PlayButton = new quameVik.Components.tbButton();
            this.CloseButton = new quameVik.Components.tbButton();
            this.MusicPictureBox = new System.Windows.Forms.PictureBox();
            // ProgressPanel and NavigationPanel are tbPanel instances with watermark and split
            // settings, while MainPanel, their parent, is a plain WinForms Panel.
            this.ProgressPanel = new quameVik.Components.tbPanel();
            this.TipLabel = new quameVik.Components.tbLabel();
            this.AddMusicButton = new quameVik.Components.tbButton();
            this.SelectMusicButton = new quameVik.Components.tbButton();
            this.StartLabel = new System.Windows.Forms.Label();
            this.HintLabel = new System.Windows.Forms.Label();
            this.StartSecondUpDown = new System.Windows.Forms.NumericUpDown();
            this.StartMinuteLabel = new System.Windows.Forms.Label();
            this.EndSecondLabel = new System.Windows.Forms.Label();
            this.EndSecondUpDown = new System.Windows.Forms.NumericUpDown();
            this.EndMinuteLabel = new System.Windows.Forms.Label();
            this.EndLabel = new System.Windows.Forms.Label();
            this.EndMinuteUpDown = new System.Windows.Forms.NumericUpDown();
            this.StartMinuteUpDown = new System.Windows.Forms.NumericUpDown();
            this.StartSecondLabel = new System.Windows.Forms.Label();
            this.FadeCheckBox = new quameVik.Components.tbCheckBox();
            this.EndHundredthUpDown = new System.Windows.Forms.NumericUpDown();
            this.StartHundredthLabel = new System.Windows.Forms.Label();
            this.StatusLabel = new System.Windows.Forms.Label();
            this.StartHundredthUpDown = new System.Windows.Forms.NumericUpDown();
            this.EndHundredthLabel = new System.Windows.Forms.Label();
            this.MainPanel = new System.Windows.Forms.Panel();
            this.NavigationPanel = new quameVik.Components.tbPanel();
            // Passing the container ties the menu's disposal to the form's components. This method
            // gives the menu only a name and a size, with no items, and attaches it to no control.
            this.MusicContextMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            // A WinForms timer raises Tick on the UI thread, so its handler can touch these
            // controls directly. It is created disabled, and nothing in this method starts it.
            this.PlaybackTimer = new System.Windows.Forms.Timer(this.components);
            // browseButton and BrowseButton are separate fields whose names differ only in letter
            // case. browseButton sits in the bottom-right row at y 336 and calls TransferToDevice,
            // while BrowseButton sits in the middle row at y 189 and calls OnPlaybackStarted.
            this.browseButton = new quameVik.Components.tbButton();
            this.convertButton = new quameVik.Components.tbButton();
            this.PreviewButton = new quameVik.Components.tbButton();
            this.ConfirmButton = new quameVik.Components.tbButton();
            this.TrimButton = new quameVik.Components.tbButton();
            this.CreateButton = new quameVik.Components.tbButton();
            this.BrowseButton = new quameVik.Components.tbButton();
            ((System.ComponentModel.ISupportInitialize)(this.MusicPictureBox)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.StartSecondUpDown)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EndSecondUpDown)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EndMinuteUpDown)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.StartMinuteUpDown)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EndHundredthUpDown)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.StartHundredthUpDown)).BeginInit();
            // Layout is suspended on the form and on the three containers that receive children,
            // so the many Location, Size and Anchor assignments below trigger no layout pass until
            // the ResumeLayout calls at the end. The BeginInit calls just before pair with EndInit
            // calls near the end; for a NumericUpDown they postpone checking Value against Minimum
            // and Maximum until every property is in.
            this.MainPanel.SuspendLayout();
            this.ProgressPanel.SuspendLayout();
            this.NavigationPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // WavePanel
            // 
            this.WavePanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            // With Top, Left and Right anchors, the panel keeps its 44 px side margins (44 + 520 =
            // 564, and 608 − 564 = 44) and widens or narrows with MainPanel, while its height
            // stays 150 and its top stays at y 31.
            this.WavePanel.BackColor = quameVik.Components.tbBaseGuiControl.FormTransparentColor;
            this.WavePanel.CurveBackground = System.Drawing.Color.FromArgb(11, 22, 40);
            this.WavePanel.EndText = "";
            // StartTime, EndTime and MusicLength all start at 30, so anything that reads the panel
            // before other code supplies values sees 30 for each of them, not zero.
            this.WavePanel.EndTime = 30;
            this.WavePanel.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.WavePanel.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.WavePanel.LoadingWave = false;
            this.WavePanel.LoadingWaveString = "正在加载";
            this.WavePanel.Location = new System.Drawing.Point(44, 31);
            this.WavePanel.MusicLength = 30;
            this.WavePanel.Name = "WavePanel";
            this.WavePanel.ndIsPlay = false;
            // The 6 px left and right padding leaves an inner drawing width of 520 − 12 = 508 px
            // for whatever the panel lays out by padding.
            this.WavePanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.WavePanel.Size = new System.Drawing.Size(520, 150);
            this.WavePanel.StartText = "";
            this.WavePanel.StartTime = 30;
            this.WavePanel.TabIndex = 0;
            // Starts hidden. Although the panel is added to MainPanel, it neither paints nor takes
            // input while Visible is false. Because it is added after ProgressPanel, it would also
            // sit beneath that panel in z-order wherever they overlap.
            this.WavePanel.Visible = false;
            // Both events are wired only after every property above is set. Any TimeChange or
            // PlayTimeChange raised by those setters therefore finds no handler attached, and
            // SetSelection and SeekPlayback cannot run on a half-built form.
            this.WavePanel.TimeChange += new quameVik.AppUnion.tbRingPanel.TimeChanged(this.SetSelection);
            this.WavePanel.PlayTimeChange += new quameVik.AppUnion.tbRingPanel.PlayTimeChanged(this.SeekPlayback);
            // 
            // PlayButton
            // 
            this.PlayButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            // With only a Bottom anchor, the button keeps its distance from MainPanel's lower
            // edge. Having neither Left nor Right, it also shifts by half of any width change, so
            // the whole row at y 189 stays centred as the form is resized.
            this.PlayButton.BackColor = System.Drawing.Color.Transparent;
            this.PlayButton.BindingForm = null;
            // Starts disabled, like most action buttons. Of the eleven tbButton controls, this
            // method leaves only SelectMusicButton, AddMusicButton, convertButton and CloseButton
            // enabled.
            this.PlayButton.Enabled = false;
            this.PlayButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            // The row at y 189 runs PlayButton 57–143, CreateButton 154–250, BrowseButton 261–357,
            // PreviewButton 368–454 and ConfirmButton 465–551. That gives an 11 px gap each time
            // and a 57 px margin on both sides of the 608 px panel. Widening or moving one button
            // means shifting its neighbours to keep that spacing.
            this.PlayButton.Location = new System.Drawing.Point(57, 189);
            this.PlayButton.Name = "PlayButton";
            this.PlayButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.PlayButton.Selectable = true;
            this.PlayButton.Size = new System.Drawing.Size(86, 27);
            this.PlayButton.TabIndex = 4;
            // WinForms never displays Tag. Here it holds the same text as tbText, for any code
            // that reads the button's Tag rather than its caption.
            this.PlayButton.Tag = "铃声";
            this.PlayButton.tbAdriftIconWhenHover = false;
            this.PlayButton.tbAutoSize = false;
            this.PlayButton.tbAutoSizeEx = false;
            this.PlayButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            // The white buttons all pair u_btn_4_white with ImageState.FourState. CloseButton is
            // the one button here that pairs a different image, u_btn_3_close, with ThreeState.
            this.PlayButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.PlayButton.tbBadgeNumber = 0;
            this.PlayButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.PlayButton.tbEndEllipsis = false;
            this.PlayButton.tbIconHoldPlace = true;
            // Every button except SelectMusicButton has a null tbIconImage and an icon state of
            // OneState, so those buttons show a caption over a background image only.
            this.PlayButton.tbIconImage = null;
            this.PlayButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.PlayButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.PlayButton.tbIconMore = false;
            this.PlayButton.tbIconMouseDown = null;
            this.PlayButton.tbIconMouseHover = null;
            this.PlayButton.tbIconMouseLeave = null;
            this.PlayButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.PlayButton.tbIconReadOnly = null;
            this.PlayButton.tbImageMouseDown = null;
            this.PlayButton.tbImageMouseHover = null;
            this.PlayButton.tbImageMouseLeave = null;
            this.PlayButton.tbReadOnly = false;
            this.PlayButton.tbReadOnlyText = false;
            this.PlayButton.tbShadow = false;
            this.PlayButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.PlayButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.PlayButton.tbShowNew = false;
            this.PlayButton.tbShowToolTipOnButton = false;
            this.PlayButton.tbSplit = "│";
            this.PlayButton.tbText = "铃声";
            this.PlayButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // All four caption colours get one value here, unlike SelectMusicButton, whose
            // disabled, pressed and hover colours differ from its normal one.
            this.PlayButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PlayButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PlayButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PlayButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PlayButton.tbTextMouseDownPlace = 0;
            this.PlayButton.tbToolTip = "";
            this.PlayButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.PlayButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.PlayButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // The button starts disabled, so a user click cannot reach OnPlayButtonClicked until
            // other code sets Enabled to true.
            this.PlayButton.Click += new System.EventHandler(this.OnPlayButtonClicked);
            // 
            // CloseButton
            // 
            this.CloseButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            // Anchored Top and Right, this button stays pinned to the form's upper-right corner:
            // 584 + 24 = 608, which leaves 2 px to the edge of the 610-wide client area. Its
            // bottom at 2 + 24 = 26 keeps it above MainPanel, which starts at y 31.
            this.CloseButton.BackColor = System.Drawing.Color.Transparent;
            this.CloseButton.BindingForm = null;
            this.CloseButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.CloseButton.Location = new System.Drawing.Point(584, 2);
            this.CloseButton.Name = "CloseButton";
            this.CloseButton.Padding = new System.Windows.Forms.Padding(0, 1, 0, 0);
            this.CloseButton.Selectable = true;
            this.CloseButton.Size = new System.Drawing.Size(24, 24);
            this.CloseButton.TabIndex = 14;
            // With TabStop false, keyboard Tab skips this button, though it still responds to the
            // mouse.
            this.CloseButton.TabStop = false;
            this.CloseButton.tbAdriftIconWhenHover = false;
            this.CloseButton.tbAutoSize = true;
            this.CloseButton.tbAutoSizeEx = false;
            this.CloseButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_3_close;
            this.CloseButton.tbBackgroundImageState = quameVik.Components.ImageState.ThreeState;
            this.CloseButton.tbBadgeNumber = 0;
            this.CloseButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.CloseButton.tbEndEllipsis = false;
            this.CloseButton.tbIconHoldPlace = true;
            this.CloseButton.tbIconImage = null;
            this.CloseButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.CloseButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.CloseButton.tbIconMore = false;
            this.CloseButton.tbIconMouseDown = null;
            this.CloseButton.tbIconMouseHover = null;
            this.CloseButton.tbIconMouseLeave = null;
            this.CloseButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.CloseButton.tbIconReadOnly = null;
            this.CloseButton.tbImageMouseDown = null;
            this.CloseButton.tbImageMouseHover = null;
            this.CloseButton.tbImageMouseLeave = null;
            this.CloseButton.tbReadOnly = false;
            this.CloseButton.tbReadOnlyText = false;
            this.CloseButton.tbShadow = false;
            this.CloseButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.CloseButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.CloseButton.tbShowNew = false;
            this.CloseButton.tbShowToolTipOnButton = false;
            this.CloseButton.tbSplit = "│";
            // The caption is empty, so the button is drawn from its background image alone. It is
            // also the only button with tbAutoSize set to true.
            this.CloseButton.tbText = "";
            this.CloseButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.CloseButton.tbTextColor = System.Drawing.Color.White;
            this.CloseButton.tbTextColorDisable = System.Drawing.Color.White;
            this.CloseButton.tbTextColorDown = System.Drawing.Color.White;
            this.CloseButton.tbTextColorHover = System.Drawing.Color.White;
            this.CloseButton.tbTextMouseDownPlace = 0;
            this.CloseButton.tbToolTip = "";
            this.CloseButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.CloseButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.CloseButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // MusicPictureBox
            // 
            this.MusicPictureBox.Anchor = System.Windows.Forms.AnchorStyles.None;
            // The Anchor of None keeps the box at the same offset from ProgressPanel's centre when
            // that panel resizes. Horizontally it is centred now, since (608 − 200) / 2 = 204.
            this.MusicPictureBox.Image = global::quameVik.AppUnion.Properties.Resources.icon_music_100;
            this.MusicPictureBox.Location = new System.Drawing.Point(204, -93);
            this.MusicPictureBox.Name = "MusicPictureBox";
            this.MusicPictureBox.Size = new System.Drawing.Size(200, 115);
            // CenterImage draws the image at its own pixel size in the middle of the 200 x 115 box
            // without scaling. An image larger than the box is cut off at the box's edges rather
            // than shrunk.
            this.MusicPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.MusicPictureBox.TabIndex = 1;
            this.MusicPictureBox.TabStop = false;
            // 
            // ProgressPanel
            // 
            this.ProgressPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            // This is the same colour as MainPanel, so the covering panel shows no edge against
            // the area around it. Anchored on all four sides, it resizes with MainPanel and keeps
            // covering the same region.
            this.ProgressPanel.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            // A control added earlier sits higher in z-order, so wherever they overlap, TipLabel
            // is drawn in front of MusicPictureBox, which is in front of AddMusicButton.
            this.ProgressPanel.Controls.Add(this.TipLabel);
            this.ProgressPanel.Controls.Add(this.MusicPictureBox);
            this.ProgressPanel.Controls.Add(this.AddMusicButton);
            // The panel starts at y 34, exactly where NavigationPanel ends (y 1 plus height 33).
            // The navigation strip holding SelectMusicButton therefore stays uncovered while
            // everything below it is overlaid.
            this.ProgressPanel.Location = new System.Drawing.Point(0, 34);
            this.ProgressPanel.Name = "ProgressPanel";
            // The panel fills MainPanel below the navigation bar, so that TipLabel (y 28) and
            // AddMusicButton (y 64) show until a file is loaded.
            this.ProgressPanel.Size = new System.Drawing.Size(608, 350);
            this.ProgressPanel.SizeMode = quameVik.Components.tbPanel.tbSizeMode.StretchImage;
            this.ProgressPanel.TabIndex = 32;
            this.ProgressPanel.tbBackgroundImage = null;
            this.ProgressPanel.tbShowWatermark = false;
            this.ProgressPanel.tbSplit = "╋";
            this.ProgressPanel.tbWatermark = null;
            this.ProgressPanel.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft;
            this.ProgressPanel.tbWatermarkLocation = new System.Drawing.Point(0, 0);
            // 
            // TipLabel
            // 
            this.TipLabel.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.TipLabel.ForeColor = System.Drawing.Color.FromArgb(82, 82, 82);
            // The Anchor of None keeps the label centred within ProgressPanel as it resizes. It
            // leaves 30 px on the left and 608 − 579 = 29 px on the right.
            this.TipLabel.Location = new System.Drawing.Point(30, 28);
            this.TipLabel.Name = "TipLabel";
            this.TipLabel.Size = new System.Drawing.Size(549, 23);
            this.TipLabel.TabIndex = 3;
            this.TipLabel.tbAdriftWhenHover = false;
            this.TipLabel.tbAutoEllipsis = false;
            this.TipLabel.tbAutoSize = false;
            this.TipLabel.tbHideImage = false;
            this.TipLabel.tbIconImage = null;
            this.TipLabel.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.TipLabel.tbIconPlaceText = 5;
            this.TipLabel.tbShadow = false;
            this.TipLabel.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.TipLabel.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.TipLabel.tbShowScrolling = false;
            // The caption is a literal string, whereas the window title and tbSplit at the end of
            // this method come from ResourceStrings lookups. Changing this text means editing it
            // here.
            this.TipLabel.Text = "SGH-N520音频文件最大支持为18000K，超过此大小可能导致无法设为通知铃声，如遇此问题可进行相关设置即可正常使用。";
            this.TipLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // AddMusicButton
            // 
            this.AddMusicButton.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.AddMusicButton.BackColor = System.Drawing.Color.Transparent;
            this.AddMusicButton.BindingForm = null;
            // This is the only 12-point bold font in the method; every other explicit font is
            // 9-point. It matches the button's larger 196 x 39 size.
            this.AddMusicButton.Font = new System.Drawing.Font("微软雅黑", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            // Centred in the 608 px ProgressPanel, since (608 − 196) / 2 = 206. The Anchor of None
            // keeps it centred as the panel grows.
            this.AddMusicButton.Location = new System.Drawing.Point(206, 64);
            this.AddMusicButton.Name = "AddMusicButton";
            this.AddMusicButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.AddMusicButton.Selectable = true;
            this.AddMusicButton.Size = new System.Drawing.Size(196, 39);
            // Tab order is counted per container, so TabIndex 0 here orders the button only among
            // ProgressPanel's children and does not clash with MainPanel's own indexes.
            this.AddMusicButton.TabIndex = 0;
            this.AddMusicButton.tbAdriftIconWhenHover = false;
            this.AddMusicButton.tbAutoSize = false;
            this.AddMusicButton.tbAutoSizeEx = false;
            this.AddMusicButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.AddMusicButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.AddMusicButton.tbBadgeNumber = 0;
            this.AddMusicButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.AddMusicButton.tbEndEllipsis = false;
            this.AddMusicButton.tbIconHoldPlace = true;
            this.AddMusicButton.tbIconImage = null;
            this.AddMusicButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.AddMusicButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.AddMusicButton.tbIconMore = false;
            this.AddMusicButton.tbIconMouseDown = null;
            this.AddMusicButton.tbIconMouseHover = null;
            this.AddMusicButton.tbIconMouseLeave = null;
            this.AddMusicButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.AddMusicButton.tbIconReadOnly = null;
            this.AddMusicButton.tbImageMouseDown = null;
            this.AddMusicButton.tbImageMouseHover = null;
            this.AddMusicButton.tbImageMouseLeave = null;
            this.AddMusicButton.tbReadOnly = false;
            this.AddMusicButton.tbReadOnlyText = false;
            this.AddMusicButton.tbShadow = false;
            this.AddMusicButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.AddMusicButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.AddMusicButton.tbShowNew = false;
            this.AddMusicButton.tbShowToolTipOnButton = false;
            this.AddMusicButton.tbSplit = "│";
            this.AddMusicButton.tbText = "高级设置";
            this.AddMusicButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.AddMusicButton.tbTextColor = System.Drawing.Color.FromArgb(82, 82, 82);
            this.AddMusicButton.tbTextColorDisable = System.Drawing.Color.FromArgb(82, 82, 82);
            this.AddMusicButton.tbTextColorDown = System.Drawing.Color.FromArgb(82, 82, 82);
            this.AddMusicButton.tbTextColorHover = System.Drawing.Color.FromArgb(82, 82, 82);
            this.AddMusicButton.tbTextMouseDownPlace = 0;
            this.AddMusicButton.tbToolTip = "";
            this.AddMusicButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.AddMusicButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.AddMusicButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Clicks go to OnPreviewClicked. This is one of the few handlers reachable at start,
            // because the button is enabled and sits on the uncovered top layer of ProgressPanel.
            this.AddMusicButton.Click += new System.EventHandler(this.OnPreviewClicked);
            // 
            // SelectMusicButton
            // 
            this.SelectMusicButton.BackColor = System.Drawing.Color.Transparent;
            this.SelectMusicButton.BindingForm = null;
            this.SelectMusicButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            // Placed inside the 33 px NavigationPanel at y 4 with a height of 25, the button ends
            // at 29, which leaves 4 px above and 4 px below it. No Anchor is set, so the default
            // of Top and Left applies.
            this.SelectMusicButton.Location = new System.Drawing.Point(15, 4);
            this.SelectMusicButton.Name = "SelectMusicButton";
            this.SelectMusicButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.SelectMusicButton.Selectable = true;
            this.SelectMusicButton.Size = new System.Drawing.Size(85, 25);
            this.SelectMusicButton.TabIndex = 3;
            this.SelectMusicButton.tbAdriftIconWhenHover = false;
            this.SelectMusicButton.tbAutoSize = false;
            this.SelectMusicButton.tbAutoSizeEx = true;
            this.SelectMusicButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.SelectMusicButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.SelectMusicButton.tbBadgeNumber = 0;
            this.SelectMusicButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.SelectMusicButton.tbEndEllipsis = false;
            this.SelectMusicButton.tbIconHoldPlace = true;
            // This is the only button with an icon image, and the only one whose icon state is
            // FourState rather than OneState. The icon is aligned MiddleLeft.
            this.SelectMusicButton.tbIconImage = global::quameVik.AppUnion.Properties.Resources.btn_selectmusic_4;
            this.SelectMusicButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.SelectMusicButton.tbIconImageState = quameVik.Components.ImageState.FourState;
            this.SelectMusicButton.tbIconMore = false;
            this.SelectMusicButton.tbIconMouseDown = null;
            this.SelectMusicButton.tbIconMouseHover = null;
            this.SelectMusicButton.tbIconMouseLeave = null;
            this.SelectMusicButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.SelectMusicButton.tbIconReadOnly = null;
            this.SelectMusicButton.tbImageMouseDown = null;
            this.SelectMusicButton.tbImageMouseHover = null;
            this.SelectMusicButton.tbImageMouseLeave = null;
            this.SelectMusicButton.tbReadOnly = false;
            this.SelectMusicButton.tbReadOnlyText = false;
            this.SelectMusicButton.tbShadow = false;
            this.SelectMusicButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.SelectMusicButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.SelectMusicButton.tbShowNew = false;
            this.SelectMusicButton.tbShowToolTipOnButton = false;
            this.SelectMusicButton.tbSplit = "│";
            this.SelectMusicButton.tbText = "音乐";
            this.SelectMusicButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.SelectMusicButton.tbTextColor = System.Drawing.Color.FromArgb(82, 82, 82);
            // This is the only button with distinct disabled, pressed and hover caption colours.
            // It is also the only one with tbTextMouseDownPlace set to 2 instead of 0.
            this.SelectMusicButton.tbTextColorDisable = System.Drawing.Color.FromArgb(189, 195, 204);
            this.SelectMusicButton.tbTextColorDown = System.Drawing.Color.FromArgb(22, 22, 22);
            this.SelectMusicButton.tbTextColorHover = System.Drawing.Color.FromArgb(22, 22, 22);
            this.SelectMusicButton.tbTextMouseDownPlace = 2;
            this.SelectMusicButton.tbToolTip = "";
            this.SelectMusicButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.SelectMusicButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.SelectMusicButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // The button lives in NavigationPanel, above ProgressPanel's area, so
            // OnSelectMusicClicked is reachable from the first moment the form shows.
            this.SelectMusicButton.Click += new System.EventHandler(this.OnSelectMusicClicked);
            // 
            // StartLabel
            // 
            this.StartLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.StartLabel.BackColor = quameVik.Components.tbBaseGuiControl.FormTransparentColor;
            // The y of 252 is 3 px below the spinner row at 249, which centres this 15 px label
            // against a 21 px spinner: (21 − 15) / 2 = 3. End-row labels use 291 = 288 + 3 the
            // same way.
            this.StartLabel.Location = new System.Drawing.Point(36, 252);
            this.StartLabel.Name = "StartLabel";
            this.StartLabel.Size = new System.Drawing.Size(61, 15);
            this.StartLabel.TabIndex = 18;
            this.StartLabel.Text = "白噪音：  ";
            // With right-aligned text, the label ends at x 97 (36 + 61). EndLabel ends at the same
            // edge (28 + 69), 6 px left of the first spinner column at x 103.
            this.StartLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // HintLabel
            // 
            this.HintLabel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            // This label is added to the form, not to MainPanel. At y 420 it lies below
            // MainPanel's bottom edge (31 + 384 = 415) and ends at 439, inside the 444 px client
            // height. With Top, Left and Right anchors it widens with the form but keeps its y.
            this.HintLabel.BackColor = System.Drawing.Color.Transparent;
            this.HintLabel.ForeColor = System.Drawing.Color.FromArgb(131, 153, 176);
            this.HintLabel.Location = new System.Drawing.Point(12, 420);
            this.HintLabel.Name = "HintLabel";
            this.HintLabel.Size = new System.Drawing.Size(586, 19);
            this.HintLabel.TabIndex = 30;
            // No Text is assigned in this method, so the label starts blank.
            this.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // StartSecondUpDown
            // 
            this.StartSecondUpDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            // All six spinners start disabled. This method sets none of their Minimum, Maximum,
            // Increment or Value properties, so the NumericUpDown defaults apply: a range of 0 to
            // 100, a value of 0 and one step per arrow click.
            this.StartSecondUpDown.Enabled = false;
            this.StartSecondUpDown.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            // The start-row spinners sit at x 103, 206 and 310 on y 249. The end row uses the same
            // three columns 39 px lower, at y 288, so moving a column in one row should move it in
            // the other.
            this.StartSecondUpDown.Location = new System.Drawing.Point(206, 249);
            this.StartSecondUpDown.Name = "StartSecondUpDown";
            this.StartSecondUpDown.Size = new System.Drawing.Size(38, 21);
            this.StartSecondUpDown.TabIndex = 20;
            // Each spinner has its own ValueChanged handler. On the start row, the columns at x
            // 103, 206 and 310 call OnStartTimeUpdated, OnStartTimeEdited and OnStartTimeChanged.
            // On the end row they call OnEndTimeChanged, OnEndTimeEdited and OnEndTimeUpdated.
            // Assigning Value in code raises the event as well as user edits do, so a handler that
            // sets another spinner's Value calls that spinner's handler in turn.
            this.StartSecondUpDown.ValueChanged += new System.EventHandler(this.OnStartTimeEdited);
            // 
            // StartMinuteLabel
            // 
            this.StartMinuteLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.StartMinuteLabel.BackColor = quameVik.Components.tbBaseGuiControl.FormTransparentColor;
            // The label starts 2 px after the first spinner ends (103 + 38 = 141), and its 48 px
            // width ends at 191, which leaves 15 px before the next spinner at 206.
            this.StartMinuteLabel.Location = new System.Drawing.Point(143, 252);
            this.StartMinuteLabel.Name = "StartMinuteLabel";
            this.StartMinuteLabel.Size = new System.Drawing.Size(48, 15);
            this.StartMinuteLabel.TabIndex = 19;
            this.StartMinuteLabel.Text = "响铃时长：  ";
            this.StartMinuteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // EndSecondLabel
            // 
            this.EndSecondLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndSecondLabel.BackColor = System.Drawing.Color.Transparent;
            // This is the same column as StartSecondLabel (x 245), one row down. The label begins
            // 1 px after the middle spinner's right edge at 206 + 38 = 244.
            this.EndSecondLabel.Location = new System.Drawing.Point(245, 291);
            this.EndSecondLabel.Name = "EndSecondLabel";
            this.EndSecondLabel.Size = new System.Drawing.Size(49, 15);
            this.EndSecondLabel.TabIndex = 26;
            this.EndSecondLabel.Text = "音频时长";
            this.EndSecondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // EndSecondUpDown
            // 
            this.EndSecondUpDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndSecondUpDown.Enabled = false;
            this.EndSecondUpDown.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.EndSecondUpDown.Location = new System.Drawing.Point(206, 288);
            this.EndSecondUpDown.Name = "EndSecondUpDown";
            this.EndSecondUpDown.Size = new System.Drawing.Size(38, 21);
            this.EndSecondUpDown.TabIndex = 25;
            // This spinner shares the middle column and width with StartSecondUpDown, but it calls
            // OnEndTimeEdited rather than OnStartTimeEdited.
            this.EndSecondUpDown.ValueChanged += new System.EventHandler(this.OnEndTimeEdited);
            // 
            // EndMinuteLabel
            // 
            this.EndMinuteLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndMinuteLabel.BackColor = quameVik.Components.tbBaseGuiControl.FormTransparentColor;
            this.EndMinuteLabel.Location = new System.Drawing.Point(143, 291);
            this.EndMinuteLabel.Name = "EndMinuteLabel";
            this.EndMinuteLabel.Size = new System.Drawing.Size(47, 15);
            this.EndMinuteLabel.TabIndex = 24;
            this.EndMinuteLabel.Text = "响铃音量";
            this.EndMinuteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // EndLabel
            // 
            this.EndLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndLabel.BackColor = System.Drawing.Color.Transparent;
            this.EndLabel.Location = new System.Drawing.Point(28, 291);
            this.EndLabel.Name = "EndLabel";
            this.EndLabel.Size = new System.Drawing.Size(69, 15);
            this.EndLabel.TabIndex = 23;
            this.EndLabel.Text = "铃声播放音量";
            this.EndLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // EndMinuteUpDown
            // 
            this.EndMinuteUpDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndMinuteUpDown.Enabled = false;
            this.EndMinuteUpDown.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.EndMinuteUpDown.Location = new System.Drawing.Point(103, 288);
            this.EndMinuteUpDown.Name = "EndMinuteUpDown";
            this.EndMinuteUpDown.Size = new System.Drawing.Size(38, 21);
            this.EndMinuteUpDown.TabIndex = 22;
            // The first spinner of the end row reports to OnEndTimeChanged. Its counterpart on the
            // start row, StartMinuteUpDown, reports to OnStartTimeUpdated, so the handler names do
            // not pair up by row and column.
            this.EndMinuteUpDown.ValueChanged += new System.EventHandler(this.OnEndTimeChanged);
            // 
            // StartMinuteUpDown
            // 
            this.StartMinuteUpDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.StartMinuteUpDown.Enabled = false;
            this.StartMinuteUpDown.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.StartMinuteUpDown.Location = new System.Drawing.Point(103, 249);
            this.StartMinuteUpDown.Name = "StartMinuteUpDown";
            this.StartMinuteUpDown.Size = new System.Drawing.Size(38, 21);
            // Labels take no focus, so keyboard Tab visits the spinners by TabIndex in the order
            // 16, 20, 22, 25, 35 and 37. That order covers the first two columns of both rows
            // before reaching the third column at x 310.
            this.StartMinuteUpDown.TabIndex = 16;
            this.StartMinuteUpDown.ValueChanged += new System.EventHandler(this.OnStartTimeUpdated);
            // 
            // StartSecondLabel
            // 
            this.StartSecondLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.StartSecondLabel.BackColor = quameVik.Components.tbBaseGuiControl.FormTransparentColor;
            this.StartSecondLabel.Location = new System.Drawing.Point(245, 252);
            this.StartSecondLabel.Name = "StartSecondLabel";
            this.StartSecondLabel.Size = new System.Drawing.Size(50, 15);
            this.StartSecondLabel.TabIndex = 21;
            this.StartSecondLabel.Text = "白噪音：  ";
            this.StartSecondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // FadeCheckBox
            // 
            this.FadeCheckBox.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            // Button appearance draws the check box as a toggle button that looks pressed while
            // checked, instead of a small box beside text.
            this.FadeCheckBox.Appearance = System.Windows.Forms.Appearance.Button;
            // CheckBox keeps Checked and CheckState in step, so these two lines state one starting
            // state, checked, from both sides.
            this.FadeCheckBox.Checked = true;
            this.FadeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked;
            this.FadeCheckBox.ForeColor_Checked = System.Drawing.SystemColors.ControlText;
            // Anchored Bottom and Left, the box stays near MainPanel's lower-left corner, level
            // with the bottom button row at y 336. The row's buttons are anchored Bottom and Right
            // instead, so the gap between them changes as the form widens.
            this.FadeCheckBox.Location = new System.Drawing.Point(35, 338);
            this.FadeCheckBox.Name = "FadeCheckBox";
            this.FadeCheckBox.Padding = new System.Windows.Forms.Padding(5, 0, 5, 0);
            this.FadeCheckBox.Size = new System.Drawing.Size(104, 22);
            this.FadeCheckBox.TabIndex = 33;
            this.FadeCheckBox.tbAdriftIconWhenHover = false;
            this.FadeCheckBox.tbAutoSize = false;
            this.FadeCheckBox.tbAutoSizeEx = true;
            // The three state icons come from the form's own resource set through the
            // ComponentResourceManager created at the start, using the keys exactly as stored.
            // GetObject returns null for a key it cannot find, and the cast passes that null
            // straight into the property.
            this.FadeCheckBox.tbIconChecked = ((System.Drawing.Image)(resources.GetObject("kyx3udqFpD.tbIconChecked")));
            this.FadeCheckBox.tbIconCheckedMouseDown = null;
            this.FadeCheckBox.tbIconCheckedMouseHover = null;
            this.FadeCheckBox.tbIconCheckedMouseLeave = null;
            this.FadeCheckBox.tbIconCheckedState = quameVik.Components.ImageState.FourState;
            this.FadeCheckBox.tbIconHoldPlace = true;
            this.FadeCheckBox.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.FadeCheckBox.tbIconIndeterminate = ((System.Drawing.Image)(resources.GetObject("kyx3udqFpD.tbIconIndeterminate")));
            this.FadeCheckBox.tbIconIndeterminateMouseDown = null;
            this.FadeCheckBox.tbIconIndeterminateMouseHover = null;
            this.FadeCheckBox.tbIconIndeterminateMouseLeave = null;
            this.FadeCheckBox.tbIconIndeterminateState = quameVik.Components.ImageState.FourState;
            this.FadeCheckBox.tbIconPlaceText = quameVik.Components.tbIconPlace.Left;
            this.FadeCheckBox.tbIconUnChecked = ((System.Drawing.Image)(resources.GetObject("kyx3udqFpD.tbIconUnChecked")));
            this.FadeCheckBox.tbIconUnCheckedMouseDown = null;
            this.FadeCheckBox.tbIconUnCheckedMouseHover = null;
            this.FadeCheckBox.tbIconUnCheckedMouseLeave = null;
            this.FadeCheckBox.tbIconUnCheckedState = quameVik.Components.ImageState.FourState;
            this.FadeCheckBox.tbImageBackground = null;
            this.FadeCheckBox.tbImageBackgroundState = quameVik.Components.ImageState.TwoState;
            this.FadeCheckBox.tbImageCheckedMouseDown = null;
            this.FadeCheckBox.tbImageCheckedMouseHover = null;
            this.FadeCheckBox.tbImageCheckedMouseLeave = null;
            this.FadeCheckBox.tbImageUnCheckedMouseDown = null;
            this.FadeCheckBox.tbImageUnCheckedMouseHover = null;
            this.FadeCheckBox.tbImageUnCheckedMouseLeave = null;
            this.FadeCheckBox.tbReadOnly = false;
            this.FadeCheckBox.tbShadow = false;
            this.FadeCheckBox.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.FadeCheckBox.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.FadeCheckBox.tbSplit = "│";
            this.FadeCheckBox.tbToolTip = "";
            this.FadeCheckBox.Text = "停用通讯铃声";
            this.FadeCheckBox.UseVisualStyleBackColor = true;
            // Hidden at start, so the user cannot toggle it, and it keeps the checked state set
            // above unless code changes it.
            this.FadeCheckBox.Visible = false;
            // 
            // EndHundredthUpDown
            // 
            this.EndHundredthUpDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndHundredthUpDown.Enabled = false;
            this.EndHundredthUpDown.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.EndHundredthUpDown.Location = new System.Drawing.Point(310, 288);
            this.EndHundredthUpDown.Name = "EndHundredthUpDown";
            // The two spinners in the third column are 45 px wide against 38 px for the other
            // four.
            this.EndHundredthUpDown.Size = new System.Drawing.Size(45, 21);
            this.EndHundredthUpDown.TabIndex = 37;
            this.EndHundredthUpDown.ValueChanged += new System.EventHandler(this.OnEndTimeUpdated);
            // 
            // StartHundredthLabel
            // 
            this.StartHundredthLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.StartHundredthLabel.BackColor = System.Drawing.Color.Transparent;
            // The label starts 2 px after the third spinner ends (310 + 45 = 355).
            // EndHundredthLabel sits at the same x on the end row.
            this.StartHundredthLabel.Location = new System.Drawing.Point(357, 252);
            this.StartHundredthLabel.Name = "StartHundredthLabel";
            this.StartHundredthLabel.Size = new System.Drawing.Size(88, 15);
            this.StartHundredthLabel.TabIndex = 36;
            this.StartHundredthLabel.Text = "播放开始时间";
            this.StartHundredthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // StatusLabel
            // 
            this.StatusLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            // With AutoSize on, the label resizes itself to fit its text and font. The 101 x 12
            // Size assigned below is only a starting value that gets recalculated.
            this.StatusLabel.AutoSize = true;
            this.StatusLabel.BackColor = System.Drawing.Color.Transparent;
            this.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            // At y 254 the label sits on the start row, to the right of StartHundredthLabel (357 +
            // 88 = 445, then 3 px to 448).
            this.StatusLabel.Location = new System.Drawing.Point(448, 254);
            this.StatusLabel.Name = "StatusLabel";
            this.StatusLabel.Size = new System.Drawing.Size(101, 12);
            this.StatusLabel.TabIndex = 15;
            this.StatusLabel.Text = "请先把手机开机！";
            // 
            // StartHundredthUpDown
            // 
            this.StartHundredthUpDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.StartHundredthUpDown.Enabled = false;
            this.StartHundredthUpDown.ForeColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.StartHundredthUpDown.Location = new System.Drawing.Point(310, 249);
            this.StartHundredthUpDown.Name = "StartHundredthUpDown";
            this.StartHundredthUpDown.Size = new System.Drawing.Size(45, 21);
            this.StartHundredthUpDown.TabIndex = 35;
            this.StartHundredthUpDown.ValueChanged += new System.EventHandler(this.OnStartTimeChanged);
            // 
            // EndHundredthLabel
            // 
            this.EndHundredthLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.EndHundredthLabel.BackColor = System.Drawing.Color.Transparent;
            this.EndHundredthLabel.Location = new System.Drawing.Point(357, 291);
            this.EndHundredthLabel.Name = "EndHundredthLabel";
            this.EndHundredthLabel.Size = new System.Drawing.Size(88, 15);
            this.EndHundredthLabel.TabIndex = 38;
            this.EndHundredthLabel.Text = "播放音量";
            this.EndHundredthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // MainPanel
            // 
            this.MainPanel.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            // Anchored on all four sides, the panel keeps its 1 px left margin, the 31 px strip
            // above it for CloseButton and the space below it for HintLabel, and it grows with the
            // form.
            this.MainPanel.BackColor = System.Drawing.Color.FromArgb(242, 244, 247);
            // ProgressPanel is added first, so it sits on top of everything added after it.
            // NavigationPanel does not overlap it, but the spinners, WavePanel, FadeCheckBox and
            // every button added later are covered wherever ProgressPanel's 0–608 by 34–384 area
            // reaches them. Reordering these Add calls changes which controls show through.
            this.MainPanel.Controls.Add(this.ProgressPanel);
            this.MainPanel.Controls.Add(this.FadeCheckBox);
            this.MainPanel.Controls.Add(this.NavigationPanel);
            this.MainPanel.Controls.Add(this.StartSecondLabel);
            this.MainPanel.Controls.Add(this.ConfirmButton);
            this.MainPanel.Controls.Add(this.PreviewButton);
            this.MainPanel.Controls.Add(this.EndSecondLabel);
            this.MainPanel.Controls.Add(this.EndSecondUpDown);
            this.MainPanel.Controls.Add(this.EndMinuteLabel);
            this.MainPanel.Controls.Add(this.EndLabel);
            this.MainPanel.Controls.Add(this.PlayButton);
            this.MainPanel.Controls.Add(this.EndMinuteUpDown);
            this.MainPanel.Controls.Add(this.CreateButton);
            this.MainPanel.Controls.Add(this.BrowseButton);
            this.MainPanel.Controls.Add(this.StartSecondUpDown);
            this.MainPanel.Controls.Add(this.StartMinuteLabel);
            this.MainPanel.Controls.Add(this.StartLabel);
            this.MainPanel.Controls.Add(this.TrimButton);
            this.MainPanel.Controls.Add(this.StartMinuteUpDown);
            this.MainPanel.Controls.Add(this.browseButton);
            this.MainPanel.Controls.Add(this.convertButton);
            this.MainPanel.Controls.Add(this.WavePanel);
            this.MainPanel.Controls.Add(this.StatusLabel);
            this.MainPanel.Controls.Add(this.EndHundredthLabel);
            this.MainPanel.Controls.Add(this.EndHundredthUpDown);
            this.MainPanel.Controls.Add(this.StartHundredthLabel);
            this.MainPanel.Controls.Add(this.StartHundredthUpDown);
            // At (1, 31) with a size of 608 x 384, the panel spans x 1–609 and y 31–415 of the 610
            // x 444 client area.
            this.MainPanel.Location = new System.Drawing.Point(1, 31);
            this.MainPanel.Name = "MainPanel";
            this.MainPanel.Size = new System.Drawing.Size(608, 384);
            this.MainPanel.TabIndex = 27;
            // 
            // NavigationPanel
            // 
            this.NavigationPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            // SelectMusicButton is the only child of NavigationPanel, so it is laid out relative
            // to this 33 px strip and not to MainPanel.
            this.NavigationPanel.Controls.Add(this.SelectMusicButton);
            this.NavigationPanel.Location = new System.Drawing.Point(0, 1);
            this.NavigationPanel.Name = "NavigationPanel";
            // The strip is as wide as MainPanel and, starting at y 1, ends at y 34, which is where
            // ProgressPanel begins.
            this.NavigationPanel.Size = new System.Drawing.Size(608, 33);
            this.NavigationPanel.SizeMode = quameVik.Components.tbPanel.tbSizeMode.StretchImage;
            this.NavigationPanel.TabIndex = 32;
            this.NavigationPanel.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_safecenter_topbg;
            this.NavigationPanel.tbSplit = "╋";
            this.NavigationPanel.tbShowWatermark = false;
            this.NavigationPanel.tbWatermark = null;
            this.NavigationPanel.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft;
            this.NavigationPanel.tbWatermarkLocation = new System.Drawing.Point(0, 0);
            // 
            // MusicContextMenu
            // 
            this.MusicContextMenu.Name = "MusicContextMenu";
            // The menu has no items, and no control's ContextMenuStrip refers to it in this
            // method, so right-clicking shows nothing from it here.
            this.MusicContextMenu.Size = new System.Drawing.Size(61, 4);
            // 
            // PlaybackTimer
            // 
            this.PlaybackTimer.Interval = 500;
            // With an Interval of 500 ms, OnPlaybackTimerTick runs about twice a second while the
            // timer is enabled. Ticks are delivered through the message loop, so a slow handler
            // delays the next tick instead of running alongside it.
            this.PlaybackTimer.Tick += new System.EventHandler(this.OnPlaybackTimerTick);
            // 
            // browseButton
            // 
            this.browseButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            // Anchored Bottom and Right, the button keeps its distance from MainPanel's right and
            // bottom edges, so the whole bottom row slides together when the form resizes.
            this.browseButton.BackColor = System.Drawing.Color.Transparent;
            this.browseButton.BindingForm = null;
            this.browseButton.Enabled = false;
            this.browseButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            // The bottom row at y 336 runs TrimButton 257–320, browseButton 362–425 and
            // convertButton 495–569, leaving 39 px to the panel's right edge. All three lie inside
            // ProgressPanel's area and sit beneath it in z-order.
            this.browseButton.Location = new System.Drawing.Point(362, 336);
            this.browseButton.Name = "browseButton";
            this.browseButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.browseButton.Selectable = true;
            this.browseButton.Size = new System.Drawing.Size(63, 27);
            this.browseButton.TabIndex = 10;
            this.browseButton.tbAdriftIconWhenHover = false;
            this.browseButton.tbAutoSize = false;
            this.browseButton.tbAutoSizeEx = true;
            this.browseButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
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
            this.browseButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.browseButton.tbIconReadOnly = null;
            this.browseButton.tbImageMouseDown = null;
            this.browseButton.tbImageMouseHover = null;
            this.browseButton.tbImageMouseLeave = null;
            this.browseButton.tbReadOnly = false;
            this.browseButton.tbReadOnlyText = false;
            this.browseButton.tbShadow = false;
            this.browseButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.browseButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.browseButton.tbShowNew = false;
            this.browseButton.tbShowToolTipOnButton = false;
            this.browseButton.tbSplit = "│";
            this.browseButton.tbText = "删 除";
            this.browseButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.browseButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.browseButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.browseButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.browseButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.browseButton.tbTextMouseDownPlace = 0;
            this.browseButton.tbToolTip = "";
            this.browseButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.browseButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.browseButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // The button starts disabled, so TransferToDevice cannot be reached by a click until
            // other code enables it.
            this.browseButton.Click += new System.EventHandler(this.TransferToDevice);
            // Both this button and TrimButton send SizeChanged to ArrangeButtons. The handler is
            // attached after Size is set, so the sizing in this method does not call it. Bottom
            // and Right anchoring only moves the button, so resizing the form does not call it
            // either. The handler runs only when something else changes the button's size.
            this.browseButton.SizeChanged += new System.EventHandler(this.ArrangeButtons);
            // 
            // convertButton
            // 
            this.convertButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.convertButton.BackColor = System.Drawing.Color.Transparent;
            this.convertButton.BindingForm = null;
            this.convertButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.convertButton.Location = new System.Drawing.Point(495, 336);
            this.convertButton.Name = "convertButton";
            this.convertButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.convertButton.Selectable = true;
            this.convertButton.Size = new System.Drawing.Size(74, 27);
            this.convertButton.TabIndex = 11;
            this.convertButton.tbAdriftIconWhenHover = false;
            this.convertButton.tbAutoSize = false;
            this.convertButton.tbAutoSizeEx = false;
            this.convertButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.convertButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.convertButton.tbBadgeNumber = 0;
            this.convertButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.convertButton.tbEndEllipsis = false;
            this.convertButton.tbIconHoldPlace = true;
            this.convertButton.tbIconImage = null;
            this.convertButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.convertButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.convertButton.tbIconMore = false;
            this.convertButton.tbIconMouseDown = null;
            this.convertButton.tbIconMouseHover = null;
            this.convertButton.tbIconMouseLeave = null;
            this.convertButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.convertButton.tbIconReadOnly = null;
            this.convertButton.tbImageMouseDown = null;
            this.convertButton.tbImageMouseHover = null;
            this.convertButton.tbImageMouseLeave = null;
            this.convertButton.tbReadOnly = false;
            this.convertButton.tbReadOnlyText = false;
            this.convertButton.tbShadow = false;
            this.convertButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.convertButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.convertButton.tbShowNew = false;
            this.convertButton.tbShowToolTipOnButton = false;
            this.convertButton.tbSplit = "│";
            this.convertButton.tbText = "刷 新";
            this.convertButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.convertButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.convertButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.convertButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.convertButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.convertButton.tbTextMouseDownPlace = 0;
            this.convertButton.tbToolTip = "";
            this.convertButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.convertButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.convertButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // This is the only bottom-row button this method leaves enabled, so OnResetRequested
            // can run once the button is uncovered, without waiting for other code to enable it.
            this.convertButton.Click += new System.EventHandler(this.OnResetRequested);
            // 
            // PreviewButton
            // 
            this.PreviewButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            // No Font is assigned, so this button takes its parent's font through WinForms ambient
            // font inheritance. Its row neighbours get an explicit 9-point font instead.
            this.PreviewButton.BackColor = System.Drawing.Color.Transparent;
            this.PreviewButton.BindingForm = null;
            this.PreviewButton.Enabled = false;
            this.PreviewButton.Location = new System.Drawing.Point(368, 189);
            this.PreviewButton.Name = "PreviewButton";
            this.PreviewButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.PreviewButton.Selectable = true;
            this.PreviewButton.Size = new System.Drawing.Size(86, 27);
            this.PreviewButton.TabIndex = 28;
            this.PreviewButton.Tag = "自定义";
            this.PreviewButton.tbAdriftIconWhenHover = false;
            this.PreviewButton.tbAutoSize = false;
            this.PreviewButton.tbAutoSizeEx = false;
            this.PreviewButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.PreviewButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.PreviewButton.tbBadgeNumber = 0;
            this.PreviewButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.PreviewButton.tbEndEllipsis = false;
            this.PreviewButton.tbIconHoldPlace = true;
            this.PreviewButton.tbIconImage = null;
            this.PreviewButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.PreviewButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.PreviewButton.tbIconMore = false;
            this.PreviewButton.tbIconMouseDown = null;
            this.PreviewButton.tbIconMouseHover = null;
            this.PreviewButton.tbIconMouseLeave = null;
            this.PreviewButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.PreviewButton.tbIconReadOnly = null;
            this.PreviewButton.tbImageMouseDown = null;
            this.PreviewButton.tbImageMouseHover = null;
            this.PreviewButton.tbImageMouseLeave = null;
            this.PreviewButton.tbReadOnly = false;
            this.PreviewButton.tbReadOnlyText = false;
            this.PreviewButton.tbShadow = false;
            this.PreviewButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.PreviewButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.PreviewButton.tbShowNew = false;
            this.PreviewButton.tbShowToolTipOnButton = false;
            this.PreviewButton.tbSplit = "│";
            // The caption is empty while Tag holds text, so what this button shows depends on code
            // that sets tbText later.
            this.PreviewButton.tbText = "";
            this.PreviewButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.PreviewButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PreviewButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PreviewButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PreviewButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.PreviewButton.tbTextMouseDownPlace = 0;
            this.PreviewButton.tbToolTip = "";
            this.PreviewButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.PreviewButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.PreviewButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Clicks call OnTogglePlayback, which cannot happen until the button is enabled.
            this.PreviewButton.Click += new System.EventHandler(this.OnTogglePlayback);
            // 
            // ConfirmButton
            // 
            this.ConfirmButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.ConfirmButton.BackColor = System.Drawing.Color.Transparent;
            this.ConfirmButton.BindingForm = null;
            this.ConfirmButton.Enabled = false;
            this.ConfirmButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ConfirmButton.Location = new System.Drawing.Point(465, 189);
            this.ConfirmButton.Name = "ConfirmButton";
            this.ConfirmButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.ConfirmButton.Selectable = true;
            this.ConfirmButton.Size = new System.Drawing.Size(86, 27);
            this.ConfirmButton.TabIndex = 29;
            // Here Tag and tbText hold different strings, so code reading Tag gets a value other
            // than the visible caption.
            this.ConfirmButton.Tag = "删除";
            this.ConfirmButton.tbAdriftIconWhenHover = false;
            this.ConfirmButton.tbAutoSize = false;
            this.ConfirmButton.tbAutoSizeEx = false;
            this.ConfirmButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.ConfirmButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.ConfirmButton.tbBadgeNumber = 0;
            this.ConfirmButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.ConfirmButton.tbEndEllipsis = false;
            this.ConfirmButton.tbIconHoldPlace = true;
            this.ConfirmButton.tbIconImage = null;
            this.ConfirmButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.ConfirmButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.ConfirmButton.tbIconMore = false;
            this.ConfirmButton.tbIconMouseDown = null;
            this.ConfirmButton.tbIconMouseHover = null;
            this.ConfirmButton.tbIconMouseLeave = null;
            this.ConfirmButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.ConfirmButton.tbIconReadOnly = null;
            this.ConfirmButton.tbImageMouseDown = null;
            this.ConfirmButton.tbImageMouseHover = null;
            this.ConfirmButton.tbImageMouseLeave = null;
            this.ConfirmButton.tbReadOnly = false;
            this.ConfirmButton.tbReadOnlyText = false;
            this.ConfirmButton.tbShadow = false;
            this.ConfirmButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.ConfirmButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.ConfirmButton.tbShowNew = false;
            this.ConfirmButton.tbShowToolTipOnButton = false;
            this.ConfirmButton.tbSplit = "│";
            this.ConfirmButton.tbText = "使 用";
            this.ConfirmButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.ConfirmButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.ConfirmButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.ConfirmButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.ConfirmButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.ConfirmButton.tbTextMouseDownPlace = 0;
            this.ConfirmButton.tbToolTip = "";
            this.ConfirmButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.ConfirmButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.ConfirmButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Clicks call OnUndoClicked.
            this.ConfirmButton.Click += new System.EventHandler(this.OnUndoClicked);
            // 
            // TrimButton
            // 
            this.TrimButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.TrimButton.BackColor = System.Drawing.Color.Transparent;
            this.TrimButton.BindingForm = null;
            this.TrimButton.Enabled = false;
            this.TrimButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            // TrimButton opens the bottom row at x 257. Its right edge at 320 leaves a 42 px gap
            // to browseButton at 362.
            this.TrimButton.Location = new System.Drawing.Point(257, 336);
            this.TrimButton.Name = "TrimButton";
            this.TrimButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.TrimButton.Selectable = true;
            this.TrimButton.Size = new System.Drawing.Size(63, 27);
            this.TrimButton.TabIndex = 9;
            this.TrimButton.tbAdriftIconWhenHover = false;
            this.TrimButton.tbAutoSize = false;
            this.TrimButton.tbAutoSizeEx = true;
            this.TrimButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.TrimButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.TrimButton.tbBadgeNumber = 0;
            this.TrimButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.TrimButton.tbEndEllipsis = false;
            this.TrimButton.tbIconHoldPlace = true;
            this.TrimButton.tbIconImage = null;
            this.TrimButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.TrimButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.TrimButton.tbIconMore = false;
            this.TrimButton.tbIconMouseDown = null;
            this.TrimButton.tbIconMouseHover = null;
            this.TrimButton.tbIconMouseLeave = null;
            this.TrimButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.TrimButton.tbIconReadOnly = null;
            this.TrimButton.tbImageMouseDown = null;
            this.TrimButton.tbImageMouseHover = null;
            this.TrimButton.tbImageMouseLeave = null;
            this.TrimButton.tbReadOnly = false;
            this.TrimButton.tbReadOnlyText = false;
            this.TrimButton.tbShadow = false;
            this.TrimButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.TrimButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.TrimButton.tbShowNew = false;
            this.TrimButton.tbShowToolTipOnButton = false;
            this.TrimButton.tbSplit = "│";
            this.TrimButton.tbText = "删 除";
            this.TrimButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.TrimButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.TrimButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.TrimButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.TrimButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.TrimButton.tbTextMouseDownPlace = 0;
            this.TrimButton.tbToolTip = "";
            this.TrimButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.TrimButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.TrimButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Clicks call OnSaveAsClicked. The button starts disabled.
            this.TrimButton.Click += new System.EventHandler(this.OnSaveAsClicked);
            // TrimButton shares ArrangeButtons with browseButton, so that handler cannot assume
            // which of the two raised the event unless it checks the sender.
            this.TrimButton.SizeChanged += new System.EventHandler(this.ArrangeButtons);
            // 
            // CreateButton
            // 
            this.CreateButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            // This is the only button whose BackColor is tbBaseGuiControl.FormTransparentColor
            // rather than Color.Transparent.
            this.CreateButton.BackColor = quameVik.Components.tbBaseGuiControl.FormTransparentColor;
            this.CreateButton.BindingForm = null;
            this.CreateButton.Enabled = false;
            this.CreateButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.CreateButton.Location = new System.Drawing.Point(154, 189);
            this.CreateButton.Name = "CreateButton";
            this.CreateButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.CreateButton.Selectable = true;
            this.CreateButton.Size = new System.Drawing.Size(96, 27);
            this.CreateButton.TabIndex = 5;
            this.CreateButton.tbAdriftIconWhenHover = false;
            this.CreateButton.tbAutoSize = false;
            this.CreateButton.tbAutoSizeEx = false;
            this.CreateButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.CreateButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.CreateButton.tbBadgeNumber = 0;
            this.CreateButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.CreateButton.tbEndEllipsis = false;
            this.CreateButton.tbIconHoldPlace = true;
            this.CreateButton.tbIconImage = null;
            this.CreateButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.CreateButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.CreateButton.tbIconMore = false;
            this.CreateButton.tbIconMouseDown = null;
            this.CreateButton.tbIconMouseHover = null;
            this.CreateButton.tbIconMouseLeave = null;
            this.CreateButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.CreateButton.tbIconReadOnly = null;
            this.CreateButton.tbImageMouseDown = null;
            this.CreateButton.tbImageMouseHover = null;
            this.CreateButton.tbImageMouseLeave = null;
            this.CreateButton.tbReadOnly = false;
            this.CreateButton.tbReadOnlyText = false;
            this.CreateButton.tbShadow = false;
            this.CreateButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.CreateButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.CreateButton.tbShowNew = false;
            this.CreateButton.tbShowToolTipOnButton = false;
            this.CreateButton.tbSplit = "│";
            this.CreateButton.tbText = "添加到列表";
            this.CreateButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.CreateButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.CreateButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.CreateButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.CreateButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.CreateButton.tbTextMouseDownPlace = 0;
            this.CreateButton.tbToolTip = "";
            this.CreateButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.CreateButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.CreateButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Clicks call OnCreateClicked once the button is enabled.
            this.CreateButton.Click += new System.EventHandler(this.OnCreateClicked);
            // 
            // BrowseButton
            // 
            this.BrowseButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.BrowseButton.BackColor = System.Drawing.Color.Transparent;
            this.BrowseButton.BindingForm = null;
            this.BrowseButton.Enabled = false;
            this.BrowseButton.Font = new System.Drawing.Font("微软雅黑", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.BrowseButton.Location = new System.Drawing.Point(261, 189);
            this.BrowseButton.Name = "BrowseButton";
            this.BrowseButton.Padding = new System.Windows.Forms.Padding(5, 2, 5, 2);
            this.BrowseButton.Selectable = true;
            // At 96 px, BrowseButton matches CreateButton's width, while the three other buttons
            // in the row are 86 px wide. The 11 px gaps in the row rely on these widths.
            this.BrowseButton.Size = new System.Drawing.Size(96, 27);
            this.BrowseButton.TabIndex = 6;
            this.BrowseButton.tbAdriftIconWhenHover = false;
            this.BrowseButton.tbAutoSize = false;
            this.BrowseButton.tbAutoSizeEx = false;
            this.BrowseButton.tbBackgroundImage = global::quameVik.AppUnion.Properties.Resources.u_btn_4_white;
            this.BrowseButton.tbBackgroundImageState = quameVik.Components.ImageState.FourState;
            this.BrowseButton.tbBadgeNumber = 0;
            this.BrowseButton.tbBadgeNumberOffset = new System.Drawing.Point(0, 0);
            this.BrowseButton.tbEndEllipsis = false;
            this.BrowseButton.tbIconHoldPlace = true;
            this.BrowseButton.tbIconImage = null;
            this.BrowseButton.tbIconImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.BrowseButton.tbIconImageState = quameVik.Components.ImageState.OneState;
            this.BrowseButton.tbIconMore = false;
            this.BrowseButton.tbIconMouseDown = null;
            this.BrowseButton.tbIconMouseHover = null;
            this.BrowseButton.tbIconMouseLeave = null;
            this.BrowseButton.tbIconPlaceText = quameVik.Components.tbIconPlace.Right;
            this.BrowseButton.tbIconReadOnly = null;
            this.BrowseButton.tbImageMouseDown = null;
            this.BrowseButton.tbImageMouseHover = null;
            this.BrowseButton.tbImageMouseLeave = null;
            this.BrowseButton.tbReadOnly = false;
            this.BrowseButton.tbReadOnlyText = false;
            this.BrowseButton.tbShadow = false;
            this.BrowseButton.tbShadowColor = System.Drawing.Color.FromArgb(22, 74, 160);
            this.BrowseButton.tbShadowOffset = new System.Drawing.Point(1, 1);
            this.BrowseButton.tbShowNew = false;
            this.BrowseButton.tbShowToolTipOnButton = false;
            this.BrowseButton.tbSplit = "│";
            this.BrowseButton.tbText = "添加音频文件";
            this.BrowseButton.tbTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.BrowseButton.tbTextColor = System.Drawing.Color.FromArgb(86, 86, 86);
            this.BrowseButton.tbTextColorDisable = System.Drawing.Color.FromArgb(86, 86, 86);
            this.BrowseButton.tbTextColorDown = System.Drawing.Color.FromArgb(86, 86, 86);
            this.BrowseButton.tbTextColorHover = System.Drawing.Color.FromArgb(86, 86, 86);
            this.BrowseButton.tbTextMouseDownPlace = 0;
            this.BrowseButton.tbToolTip = "";
            this.BrowseButton.tbToolTipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.BrowseButton.tbToolTipFont = new System.Drawing.Font("微软雅黑", 9F);
            this.BrowseButton.tbToolTipTextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // Clicks call OnPlaybackStarted once the button is enabled.
            this.BrowseButton.Click += new System.EventHandler(this.OnPlaybackStarted);
            // 
            // RingMakerForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            // The AutoScaleMode of None, set just before, turns off font and DPI scaling, so every
            // pixel coordinate in this method is used exactly as written.
            this.BackColor = System.Drawing.Color.FromArgb(233, 237, 243);
            // The coordinates above assume this 610 x 444 client area: MainPanel covers 1–609 by
            // 31–415, HintLabel covers 420–439 vertically, and CloseButton covers 584–608 by 2–26.
            this.ClientSize = new System.Drawing.Size(610, 444);
            // CloseButton is added before MainPanel and so sits above it in z-order, though the
            // two do not overlap, because CloseButton ends at y 26 and MainPanel starts at y 31.
            this.Controls.Add(this.CloseButton);
            this.Controls.Add(this.MainPanel);
            this.Controls.Add(this.HintLabel);
            this.MinimumSize = new System.Drawing.Size(20, 66);
            this.Name = "RingMakerForm";
            // CenterParent centres the form over its owner when it is shown with ShowDialog.
            // WinForms does not apply this placement when the form is shown with Show.
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.tbGuiBackground = global::quameVik.AppUnion.Properties.Resources.u_formbg;
            this.tbGuiFormShow = true;
            this.tbShowWatermark = true;
            // The split string and the window title are looked up at run time by numeric key,
            // unlike every other caption in this method, which is a literal string.
            this.tbSplit = ResourceStrings.StringTable.GetString(66696);
            this.Text = ResourceStrings.StringTable.GetString(66722);
            ((System.ComponentModel.ISupportInitialize)(this.MusicPictureBox)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.StartSecondUpDown)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EndSecondUpDown)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EndMinuteUpDown)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.StartMinuteUpDown)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EndHundredthUpDown)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.StartHundredthUpDown)).EndInit();
            // The EndInit calls just before finish the deferred initialization of the picture box
            // and the six spinners. Each container then resumes with false, so no layout runs on
            // the individual calls.
            this.MainPanel.ResumeLayout(false);
            // This single PerformLayout lays out MainPanel's children once, with every size and
            // anchor already in place.
            this.MainPanel.PerformLayout();
            this.ProgressPanel.ResumeLayout(false);
            this.NavigationPanel.ResumeLayout(false);
            // Passing false leaves the form's own layout pending until its next layout event, such
            // as being shown or resized.
            this.ResumeLayout(false);

        }
    }
}
