using System.Drawing;
using System.Windows.Forms;
using quameVik.Components;

namespace quameVik.PkgInstaller
{
	public partial class ApkInfoForm : tbBaseGuiForm
	{
		internal static void SetBtnDevice1(object o_, object value)
		{
			((ApkInfoForm)o_).btnDevice1 = (tbButton)value;
		}
		internal static void SetPnlGridView(object o_, object value)
		{
			((ApkInfoForm)o_).pnlGridView = (Panel)value;
		}
		internal static void SetPanel2(object o_, object value)
		{
			((ApkInfoForm)o_).Panel2 = (Panel)value;
		}
		internal static void SetLblInstallLocationMul(object o_, object value)
		{
			((ApkInfoForm)o_).lblInstallLocationMul = (Label)value;
		}
		internal static void SetRdbSysMul(object o_, object value)
		{
			((ApkInfoForm)o_).rdbSysMul = (tbRadioButton)value;
		}
		internal static void SetLblInstallDeviceInfo(object o_, object value)
		{
			((ApkInfoForm)o_).lblInstallDeviceInfo = (tbLabel)value;
		}
		internal static void SetLblAppPermissionMul(object o_, object value)
		{
			((ApkInfoForm)o_).lblAppPermissionMul = (Label)value;
		}
		internal static void SetLblMinOSVersionValue(object o_, object value)
		{
			((ApkInfoForm)o_).lblMinOSVersionValue = (Label)value;
		}
		internal static void SetLblMinOSVersion(object o_, object value)
		{
			((ApkInfoForm)o_).lblMinOSVersion = (Label)value;
		}
		internal static void SetLblDeviceType(object o_, object value)
		{
			((ApkInfoForm)o_).lblDeviceType = (Label)value;
		}
		internal static void SetLblByerValue(object o_, object value)
		{
			((ApkInfoForm)o_).lblByerValue = (Label)value;
		}
		internal static void SetLblArtistName(object o_, object value)
		{
			((ApkInfoForm)o_).lblArtistName = (Label)value;
		}
		internal static void SetLblSize(object o_, object value)
		{
			((ApkInfoForm)o_).lblSize = (Label)value;
		}
		internal static void SetLblVersionValue(object o_, object value)
		{
			((ApkInfoForm)o_).lblVersionValue = (tbLabel)value;
		}
		internal static void SetLabIPAName(object o_, object value)
		{
			((ApkInfoForm)o_).labIPAName = (tbLabel)value;
		}
		internal static void SetPanel3(object o_, object value)
		{
			((ApkInfoForm)o_).Panel3 = (Panel)value;
		}
		internal static void SetMenuDevice(object o_, object value)
		{
			((ApkInfoForm)o_).menuDevice = (ContextMenuStrip)value;
		}
		internal static void SetToolStripMenuItem2(object o_, object value)
		{
			((ApkInfoForm)o_).ToolStripMenuItem2 = (ToolStripMenuItem)value;
		}
		internal static void SetToolStripMenuItem4(object o_, object value)
		{
			((ApkInfoForm)o_).ToolStripMenuItem4 = (ToolStripMenuItem)value;
		}
		internal static void SetLblClostTime(object o_, object value)
		{
			((ApkInfoForm)o_).lblClostTime = (Label)value;
		}
		internal static void SetTimerCloseForm(object o_, object value)
		{
			((ApkInfoForm)o_).TimerCloseForm = (System.Windows.Forms.Timer)value;
		}
		internal static object GetPicIconLarge(object o_)
		{
			return ((ApkInfoForm)o_).pic_iconLarge;
		}
		internal static void BeginInitComponent(object o_)
		{
			((System.ComponentModel.ISupportInitialize)o_).BeginInit();
		}
		internal static object GetGrpPermissionSin(object o_)
		{
			return ((ApkInfoForm)o_).grpPermissionSin;
		}
		internal static object GetPbProgress(object o_)
		{
			return ((ApkInfoForm)o_).pbProgress;
		}
		internal static object GetFlpBottom(object o_)
		{
			return ((ApkInfoForm)o_).flpBottom;
		}
		internal static void SuspendControlLayout(object o_)
		{
			((Control)o_).SuspendLayout();
		}
		internal static object GetPanel2(object o_)
		{
			return ((ApkInfoForm)o_).Panel2;
		}
		internal static object GetGpbPermission(object o_)
		{
			return ((ApkInfoForm)o_).gpbPermission;
		}
		internal static object GetLnlGridBackground(object o_)
		{
			return ((ApkInfoForm)o_).lnlGridBackground;
		}
		internal static object GetPicHelp(object o_)
		{
			return ((ApkInfoForm)o_).picHelp;
		}
		internal static Color CreateColor(int a, int b, int c)
		{
			return Color.FromArgb(a, b, c);
		}
		internal static void SetControlBackColor(object o_, Color value)
		{
			((Control)o_).BackColor = value;
		}
		internal static void SetControlName(object o_, object value)
		{
			((Control)o_).Name = (string)value;
		}
		internal static void SetPictureBoxSizeMode(object o_, PictureBoxSizeMode value)
		{
			((PictureBox)o_).SizeMode = value;
		}
		internal static void SetPictureBoxTabIndex(object o_, int value)
		{
			((PictureBox)o_).TabIndex = value;
		}
		internal static void SetPictureBoxTabStop(object o_, bool value)
		{
			((PictureBox)o_).TabStop = value;
		}
		internal static void SetTbPictureBoxBackgroundImage(object o_, object value)
		{
			((tbPictureBox)o_).tbBackgroundImage = (Image)value;
		}
		internal static object GetPnlTop(object o_)
		{
			return ((ApkInfoForm)o_).pnlTop;
		}
		internal static object GetLblPermissionDetail(object o_)
		{
			return ((ApkInfoForm)o_).lblPermissionDetail;
		}
		internal static void AddControlToCollection(object o_, object value)
		{
			((Control.ControlCollection)o_).Add((Control)value);
		}
		internal static object GetRdbSDCard(object o_)
		{
			return ((ApkInfoForm)o_).rdbSDCard;
		}
		internal static object GetLblInstallLocation(object o_)
		{
			return ((ApkInfoForm)o_).lblInstallLocation;
		}
		internal static object GetLblInstallDeviceInfo1(object o_)
		{
			return ((ApkInfoForm)o_).lblInstallDeviceInfo1;
		}
		internal static object GetControlCollection(object o_)
		{
			return ((Control)o_).Controls;
		}
		internal static object GetPbOneIpaProcess(object o_)
		{
			return ((ApkInfoForm)o_).pbOneIPAProcess;
		}
		internal static object GetLblShowPermission(object o_)
		{
			return ((ApkInfoForm)o_).lblShowPermission;
		}
		internal static object GetLblMinOSVersionValue1(object o_)
		{
			return ((ApkInfoForm)o_).lblMinOSVersionValue1;
		}
		internal static object GetLblDeviceType1(object o_)
		{
			return ((ApkInfoForm)o_).lblDeviceType1;
		}
		internal static object GetLblByer1(object o_)
		{
			return ((ApkInfoForm)o_).lblByer1;
		}
		internal static object GetLblArtistNameValue1(object o_)
		{
			return ((ApkInfoForm)o_).lblArtistNameValue1;
		}
		internal static object GetLblArtistName1(object o_)
		{
			return ((ApkInfoForm)o_).lblArtistName1;
		}
		internal static object GetLblType1(object o_)
		{
			return ((ApkInfoForm)o_).lblType1;
		}
		internal static object GetLblSizeValue1(object o_)
		{
			return ((ApkInfoForm)o_).lblSizeValue1;
		}
		internal static object GetLabIpaName1(object o_)
		{
			return ((ApkInfoForm)o_).labIPAName1;
		}
		internal static object GetLblVersion1(object o_)
		{
			return ((ApkInfoForm)o_).lblVersion1;
		}
		internal static void SetControlMargin(object o_, Padding value)
		{
			((Control)o_).Margin = value;
		}
		internal static void SetGroupBoxTabStop(object o_, bool value)
		{
			((GroupBox)o_).TabStop = value;
		}
		internal static void SetGroupBoxText(object o_, object value)
		{
			((GroupBox)o_).Text = (string)value;
		}
		internal static object GetTxtPermission(object o_)
		{
			return ((ApkInfoForm)o_).txtPermission;
		}
		internal static void SetControlAnchor(object o_, AnchorStyles value)
		{
			((Control)o_).Anchor = value;
		}
		internal static void SetTextBoxBaseBackColor(object o_, Color value)
		{
			((TextBoxBase)o_).BackColor = value;
		}
		internal static void SetTextBoxBaseReadOnly(object o_, bool value)
		{
			((TextBoxBase)o_).ReadOnly = value;
		}
		internal static void SetControlTabIndex(object o_, int value)
		{
			((Control)o_).TabIndex = value;
		}
		internal static void SetLabelAutoSize(object o_, bool value)
		{
			((Label)o_).AutoSize = value;
		}
		internal static void SetLinkLabelText(object o_, object value)
		{
			((LinkLabel)o_).Text = (string)value;
		}
		internal static Color GetControlTextColor()
		{
			return SystemColors.ControlText;
		}
		internal static void SetTbRadioButtonAutoSize(object o_, bool value)
		{
			((tbRadioButton)o_).tbAutoSize = value;
		}
		internal static void SetTbRadioButtonAutoSizeEx(object o_, bool value)
		{
			((tbRadioButton)o_).tbAutoSizeEx = value;
		}
		internal static void SetTbRadioIconCheckedMouseHover(object o_, object value)
		{
			((tbRadioButton)o_).tbIconCheckedMouseHover = (Image)value;
		}
		internal static object GetBtnCheckedImage()
		{
			return My.Resources.Resources.btn_checked;
		}
		internal static void SetTbRadioIconImageAlign(object o_, ContentAlignment value)
		{
			((tbRadioButton)o_).tbIconImageAlign = value;
		}
		internal static void SetTbRadioIconReadOnly(object o_, object value)
		{
			((tbRadioButton)o_).tbIconReadOnly = (Image)value;
		}
		internal static object GetBtnUncheckedImage()
		{
			return My.Resources.Resources.btn_unchecked;
		}
		internal static void SetTbRadioImageUncheckedMouseDown(object o_, object value)
		{
			((tbRadioButton)o_).tbImageUnCheckedMouseDown = (Image)value;
		}
		internal static void SetTbRadioImageUncheckedMouseHover(object o_, object value)
		{
			((tbRadioButton)o_).tbImageUnCheckedMouseHover = (Image)value;
		}
		internal static void SetTbRadioImageUncheckedMouseLeave(object o_, object value)
		{
			((tbRadioButton)o_).tbImageUnCheckedMouseLeave = (Image)value;
		}
		internal static void SetTbRadioShowNew(object o_, bool value)
		{
			((tbRadioButton)o_).tbShowNew = value;
		}
		internal static void SetTbRadioSplit(object o_, object value)
		{
			((tbRadioButton)o_).tbSplit = (string)value;
		}
		internal static void SetButtonUseVisualStyleBackColor(object o_, bool value)
		{
			((ButtonBase)o_).UseVisualStyleBackColor = value;
		}
		internal static void SetControlLocation(object o_, Point value)
		{
			((Control)o_).Location = value;
		}
		internal static object GetRbInstallOnSystem(object o_)
		{
			return ((ApkInfoForm)o_).rbInstallOnSystem;
		}
		internal static void SetControlSize(object o_, Size value)
		{
			((Control)o_).Size = value;
		}
		internal static void SetTbRadioBadgeNumberOffset(object o_, Point value)
		{
			((tbRadioButton)o_).tbBadgeNumberOffset = value;
		}
		internal static void SetTbRadioIconMore(object o_, bool value)
		{
			((tbRadioButton)o_).tbIconMore = value;
		}
		internal static void SetTbRadioIconUncheckedMouseDown(object o_, object value)
		{
			((tbRadioButton)o_).tbIconUnCheckedMouseDown = (Image)value;
		}
		internal static void SetTbRadioImageBackgroundState(object o_, ImageState value)
		{
			((tbRadioButton)o_).tbImageBackgroundState = value;
		}
		internal static void SetTbRadioImageCheckedMouseDown(object o_, object value)
		{
			((tbRadioButton)o_).tbImageCheckedMouseDown = (Image)value;
		}
		internal static void SetTbRadioReadOnly(object o_, bool value)
		{
			((tbRadioButton)o_).tbReadOnly = value;
		}
		internal static void SetTbRadioShadowColor(object o_, Color value)
		{
			((tbRadioButton)o_).tbShadowColor = value;
		}
		internal static void SetButtonText3(object o_, object value)
		{
			((ButtonBase)o_).Text = (string)value;
		}
		internal static void SetControlFont(object o_, object value)
		{
			((Control)o_).Font = (Font)value;
		}
		internal static void SetLabelTextAlign(object o_, ContentAlignment value)
		{
			((Label)o_).TextAlign = value;
		}
		internal static void SetTbLabelAdriftWhenHover(object o_, bool value)
		{
			((tbLabel)o_).tbAdriftWhenHover = value;
		}
		internal static void SetTbLabelAutoSize(object o_, bool value)
		{
			((tbLabel)o_).tbAutoSize = value;
		}
		internal static void SetTbLabelIconPlaceText(object o_, int value)
		{
			((tbLabel)o_).tbIconPlaceText = value;
		}
		internal static object LookupResourceObject(object o_, object value)
		{
			return ((System.Resources.ResourceManager)o_).GetObject((string)value);
		}
		internal static void SetTbControlBarDotMouseHover(object o_, object value)
		{
			((tbControlBar)o_).tbDotMouseHover = (Image)value;
		}
		internal static void SetTbControlBarDownloadImage(object o_, object value)
		{
			((tbControlBar)o_).tbDownloadImage = (Image)value;
		}
		internal static void SetTbControlBarDownMax(object o_, int value)
		{
			((tbControlBar)o_).tbDownMax = value;
		}
		internal static object GetAppProgressValueImage()
		{
			return My.Resources.Resources.app_progress_value;
		}
		internal static void SetTbControlBarPlayImage(object o_, object value)
		{
			((tbControlBar)o_).tbPlayImage = (Image)value;
		}
		internal static void SetTbControlBarPlayMax(object o_, int value)
		{
			((tbControlBar)o_).tbPlayMax = value;
		}
		internal static void SetTbControlBarPlayValue(object o_, int value)
		{
			((tbControlBar)o_).tbPlayValue = value;
		}
		internal static void SetLabelText(object o_, object value)
		{
			((Label)o_).Text = (string)value;
		}
		internal static object GetPicStatusIcon(object o_)
		{
			return ((ApkInfoForm)o_).picStatusIcon;
		}
		internal static object GetLblMinOSVersion1(object o_)
		{
			return ((ApkInfoForm)o_).lblMinOSVersion1;
		}
		internal static object GetLblDeviceTypeValue1(object o_)
		{
			return ((ApkInfoForm)o_).lblDeviceTypeValue1;
		}
		internal static object GetLblByerValue1(object o_)
		{
			return ((ApkInfoForm)o_).lblByerValue1;
		}
		internal static void SetControlVisible(object o_, bool value)
		{
			((Control)o_).Visible = value;
		}
		internal static object GetLblTypeValue1(object o_)
		{
			return ((ApkInfoForm)o_).lblTypeValue1;
		}
	}
}
