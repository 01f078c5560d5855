namespace quameVik.PkgInstaller
{
	public partial class PkgInfoForm : quameVik.Components.tbBaseGuiForm
	{
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static global::System.Drawing.Color GetTransparentColor()
		{
			return global::System.Drawing.Color.Transparent;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlName(object control, object value)
		{
			((global::System.Windows.Forms.Control)control).Name = (string)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlSize(object control, global::System.Drawing.Size value)
		{
			((global::System.Windows.Forms.Control)control).Size = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDirection(object control, global::quameVik.Components.tbControlBar.tbBarDirection value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDirection = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDotImage(object control, object value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDotImage = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDotImageState(object control, global::quameVik.Components.ImageState value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDotImageState = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDotMouseDownImage(object control, object value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDotMouseDown = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDotMouseHoverImage(object control, object value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDotMouseHover = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDotMouseLeaveImage(object control, object value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDotMouseLeave = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarDownValue(object control, int value)
		{
			((global::quameVik.Components.tbControlBar)control).tbDownValue = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarPlayImage(object control, object value)
		{
			((global::quameVik.Components.tbControlBar)control).tbPlayImage = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarPlayMax(object control, int value)
		{
			((global::quameVik.Components.tbControlBar)control).tbPlayMax = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarPlayMin(object control, int value)
		{
			((global::quameVik.Components.tbControlBar)control).tbPlayMin = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarPlayValue(object control, int value)
		{
			((global::quameVik.Components.tbControlBar)control).tbPlayValue = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarShowText(object control, bool value)
		{
			((global::quameVik.Components.tbControlBar)control).tbShowText = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetBarSplit(object control, object value)
		{
			((global::quameVik.Components.tbControlBar)control).tbSplit = (string)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelTextAlign(object control, global::System.Drawing.ContentAlignment value)
		{
			((global::System.Windows.Forms.Label)control).TextAlign = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetPictureBoxSizeMode(object control, global::System.Windows.Forms.PictureBoxSizeMode value)
		{
			((global::System.Windows.Forms.PictureBox)control).SizeMode = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMinOSVersionLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblMinOSVersion1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlFont(object control, object value)
		{
			((global::System.Windows.Forms.Control)control).Font = (global::System.Drawing.Font)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetByerLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblByer1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelText(object control, object value)
		{
			((global::System.Windows.Forms.Label)control).Text = (string)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetArtistNameLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblArtistName1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetTypeValueLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblTypeValue1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetTypeLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblType1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetSizeValueLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblSizeValue1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetSizeLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblSize1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetVersionValueLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblVersionValue1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetIpaLabelPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).labIPAName1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetPictureBoxImage(object control, object value)
		{
			((global::System.Windows.Forms.PictureBox)control).Image = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetProgressBar(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).pbProgress;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetBottomFlowPanel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).flpBottom;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetPanelAutoSize(object control, bool value)
		{
			((global::System.Windows.Forms.Panel)control).AutoSize = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetDeviceButtonPrimary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).btnDevice1;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlBackColor(object control, global::System.Drawing.Color value)
		{
			((global::System.Windows.Forms.Control)control).BackColor = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBindingForm(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).BindingForm = (global::System.Windows.Forms.Form)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlMargin(object control, global::System.Windows.Forms.Padding value)
		{
			((global::System.Windows.Forms.Control)control).Margin = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonAutoSize(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbAutoSize = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBadgeNumber(object control, int value)
		{
			((global::quameVik.Components.tbButton)control).tbBadgeNumber = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonEndEllipsis(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbEndEllipsis = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconHoldPlace(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbIconHoldPlace = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetIPhoneIconResource()
		{
			return global::quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_IconiPhone;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconImage(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbIconImage = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconImageAlign(object control, global::System.Drawing.ContentAlignment value)
		{
			((global::quameVik.Components.tbButton)control).tbIconImageAlign = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconImageState(object control, global::quameVik.Components.ImageState value)
		{
			((global::quameVik.Components.tbButton)control).tbIconImageState = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMore(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbIconMore = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMouseDownImage(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbIconMouseDown = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconPlaceText(object control, int value)
		{
			((global::quameVik.Components.tbButton)control).tbIconPlaceText = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonImageMouseDown(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbImageMouseDown = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonReadOnlyText(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbReadOnlyText = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShadowColor(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbButton)control).tbShadowColor = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShowNew(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbShowNew = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShowToolTipOnButton(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbShowToolTipOnButton = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonText(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbText = (string)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static global::System.Drawing.Color GetWhiteColor()
		{
			return global::System.Drawing.Color.White;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextColor(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbButton)control).tbTextColor = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextColorDown(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbButton)control).tbTextColorDown = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextColorHover(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbButton)control).tbTextColorHover = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTip(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbToolTip = (string)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTipFont(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbToolTipFont = (global::System.Drawing.Font)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlVisible(object control, bool value)
		{
			((global::System.Windows.Forms.Control)control).Visible = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetDeviceButtonSecondary(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).btnDevice2;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetControlPadding(object control, global::System.Windows.Forms.Padding value)
		{
			((global::System.Windows.Forms.Control)control).Padding = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonSelectable(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).Selectable = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMouseHoverImage(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbIconMouseHover = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonImageMouseHover(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbImageMouseHover = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonReadOnly(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbReadOnly = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShadowOffset(object control, global::System.Drawing.Point value)
		{
			((global::quameVik.Components.tbButton)control).tbShadowOffset = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonSplit(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbSplit = (string)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextMouseDownPlace(object control, int value)
		{
			((global::quameVik.Components.tbButton)control).tbTextMouseDownPlace = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTipColor(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbButton)control).tbToolTipColor = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetOpenIniTunesButton(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).btnOpenOniTunes;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBackgroundImageState(object control, global::quameVik.Components.ImageState value)
		{
			((global::quameVik.Components.tbButton)control).tbBackgroundImageState = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonIconMouseLeaveImage(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbIconMouseLeave = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextColorDisable(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbButton)control).tbTextColorDisable = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonToolTipTextAlign(object control, global::System.Drawing.ContentAlignment value)
		{
			((global::quameVik.Components.tbButton)control).tbToolTipTextAlign = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMinimizeButton(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).btn_minimize;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonAdriftIconWhenHover(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbAdriftIconWhenHover = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMinButtonResource()
		{
			return global::quameVik.PkgInstaller.My.Resources.Resources.btn_min;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBackgroundImage(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbBackgroundImage = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonBadgeNumberOffset(object control, global::System.Drawing.Point value)
		{
			((global::quameVik.Components.tbButton)control).tbBadgeNumberOffset = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonShadow(object control, bool value)
		{
			((global::quameVik.Components.tbButton)control).tbShadow = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonTextAlign(object control, global::System.Drawing.ContentAlignment value)
		{
			((global::quameVik.Components.tbButton)control).tbTextAlign = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetCloseButton(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).btn_close;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetButtonImageMouseLeave(object control, object value)
		{
			((global::quameVik.Components.tbButton)control).tbImageMouseLeave = (global::System.Drawing.Image)value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetGridViewPanel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).pnlGridView;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPanel3(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).Panel3;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void AddControlToTableLayout(object controls, object control, int column, int row)
		{
			((global::System.Windows.Forms.TableLayoutControlCollection)controls).Add((global::System.Windows.Forms.Control)control, column, row);
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetTableLayoutRowCount(object control, int value)
		{
			((global::System.Windows.Forms.TableLayoutPanel)control).RowCount = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetTableLayoutRowStyles(object control)
		{
			return ((global::System.Windows.Forms.TableLayoutPanel)control).RowStyles;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static int AddTableLayoutRowStyle(object rowStyles, object rowStyle)
		{
			return ((global::System.Windows.Forms.TableLayoutRowStyleCollection)rowStyles).Add((global::System.Windows.Forms.RowStyle)rowStyle);
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetPanel2(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).Panel2;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetDeviceTypeValueLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblDeviceTypeValue;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetByerValueLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblByerValue;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetArtistNameValueLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblArtistNameValue;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetSizeValueLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblSizeValue;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetVersionLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblVersion;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetSmallIconPictureBox(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).pic_iconSmall;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static global::System.Drawing.Color GetSilverColor()
		{
			return global::System.Drawing.Color.Silver;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetGridBackground(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lnlGridBackground;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelHideImage(object control, bool value)
		{
			((global::quameVik.Components.tbLabel)control).tbHideImage = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetInstallDeviceInfoLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblInstallDeviceInfo;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelIconPlaceText(object control, int value)
		{
			((global::quameVik.Components.tbLabel)control).tbIconPlaceText = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelShowScrolling(object control, bool value)
		{
			((global::quameVik.Components.tbLabel)control).tbShowScrolling = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMinOSVersionValueLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblMinOSVersionValue;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetMinOSVersionLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblMinOSVersion;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelAutoSize(object control, bool value)
		{
			((global::quameVik.Components.tbLabel)control).tbAutoSize = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetByerLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblByer;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelAutoEllipsis(object control, bool value)
		{
			((global::quameVik.Components.tbLabel)control).tbAutoEllipsis = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetLabelShadowColor(object control, global::System.Drawing.Color value)
		{
			((global::quameVik.Components.tbLabel)control).tbShadowColor = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetArtistNameLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblArtistName;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static void SetStandardLabelAutoSize(object control, bool value)
		{
			((global::System.Windows.Forms.Label)control).AutoSize = value;
		}

		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
		internal static object GetTypeValueLabel(object form)
		{
			return ((global::quameVik.PkgInstaller.PkgInfoForm)form).lblTypeValue;
		}
	}
}
