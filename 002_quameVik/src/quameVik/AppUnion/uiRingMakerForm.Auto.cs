/*
 * Static helpers on the ring maker form, each taking loosely typed object arguments, casting them
 * to one concrete control, device, media or dialog type, and doing a single property set or get,
 * event subscription or call. None of them hold state, so they can be called in any order, and
 * each is independent of the others. A cast fails with InvalidCastException when an argument has a
 * different type. Groups of them still depend on each other's order: building the form's controls,
 * adding children, ending initialization and resuming layout, or setting up a file dialog before
 * showing it and reading its result.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.Components;
using quameVik.Device;
using quameVik.CoreFoundation;

namespace quameVik.AppUnion
{
	public partial class RingMakerFormAndroid : tbBaseGuiForm
	{
		
		
		/// <summary>
		/// Casts target to tbButton, so passing a plain Button or any other control throws here
		/// rather than silently doing nothing.
		/// </summary>
		internal static void SetButtonToolTipTextAlign(object target, System.Drawing.ContentAlignment value)
		{
			((tbButton)target).tbToolTipTextAlign = value;
		}
		
		
		/// <summary>
		/// A reference cast lets a null value through unchanged, so the control receives null as
		/// its Font.
		/// </summary>
		internal static void SetControlFont(object target, object value)
		{
			((System.Windows.Forms.Control)target).Font = (System.Drawing.Font)value;
		}
		
		
		/// <summary>
		/// The same pattern applies to all the image setters below: value is cast to Image, and a
		/// null value is assigned as null.
		/// </summary>
		internal static void SetButtonIconImage(object target, object value)
		{
			((tbButton)target).tbIconImage = (System.Drawing.Image)value;
		}
		
		
		internal static void SetButtonImageMouseLeave(object target, object value)
		{
			((tbButton)target).tbImageMouseLeave = (System.Drawing.Image)value;
		}
		
		
		internal static void SetButtonBackgroundImage(object target, object value)
		{
			((tbButton)target).tbBackgroundImage = (System.Drawing.Image)value;
		}
		
		
		/// <summary>
		/// The badge number is passed straight through with no range check in this helper.
		/// </summary>
		internal static void SetButtonBadgeNumber(object target, int value)
		{
			((tbButton)target).tbBadgeNumber = value;
		}
		
		
		internal static void SetButtonTextAlign(object target, System.Drawing.ContentAlignment value)
		{
			((tbButton)target).tbTextAlign = value;
		}
		
		
		/// <summary>
		/// BindingForm takes the Form cast from value, so passing a non-Form object fails at the
		/// cast.
		/// </summary>
		internal static void SetButtonBindingForm(object target, object value)
		{
			((tbButton)target).BindingForm = (System.Windows.Forms.Form)value;
		}
		
		
		internal static void SetControlLocation(object target, System.Drawing.Point value)
		{
			((System.Windows.Forms.Control)target).Location = value;
		}
		
		
		internal static void SetButtonIconImageState(object target, ImageState value)
		{
			((tbButton)target).tbIconImageState = value;
		}
		
		
		internal static void SetButtonIconMouseLeaveImage(object target, object value)
		{
			((tbButton)target).tbIconMouseLeave = (System.Drawing.Image)value;
		}
		
		
		internal static void SetControlTabStop(object target, bool value)
		{
			((System.Windows.Forms.Control)target).TabStop = value;
		}
		
		
		/// <summary>
		/// Returns the close-button image from the assembly's generated resources; the music icon
		/// and navigation background getters further down follow the same pattern.
		/// </summary>
		internal static System.Drawing.Image GetCloseButtonImage()
		{
			return global::quameVik.AppUnion.Properties.Resources.u_btn_3_close;
		}
		
		
		internal static void SetControlAutoSize(object target, bool value)
		{
			((System.Windows.Forms.Control)target).AutoSize = value;
		}
		
		
		internal static void SetControlText(object target, object value)
		{
			((System.Windows.Forms.Control)target).Text = (string)value;
		}
		
		
		internal static void SetControlEnabled(object target, bool value)
		{
			((System.Windows.Forms.Control)target).Enabled = value;
		}
		
		
		internal static void SetControlForeColor(object target, System.Drawing.Color value)
		{
			((System.Windows.Forms.Control)target).ForeColor = value;
		}
		
		
		internal static void SetControlSize(object target, System.Drawing.Size value)
		{
			((System.Windows.Forms.Control)target).Size = value;
		}
		
		
		internal static void SetLabelTextAlign(object target, System.Drawing.ContentAlignment value)
		{
			((System.Windows.Forms.Label)target).TextAlign = value;
		}
		
		
		/// <summary>
		/// Subscribes with +=, so calling this twice with the same handler makes it run twice for
		/// each ValueChanged. The handler must be an EventHandler delegate, or the cast throws.
		/// </summary>
		internal static void AddNumericValueChangedHandler(object target, object handler)
		{
			((System.Windows.Forms.NumericUpDown)target).ValueChanged += (System.EventHandler)handler;
		}
		
		
		/// <summary>
		/// Returns the ControlCollection typed as object, so it can be fed back into
		/// AddChildControl as its collection argument.
		/// </summary>
		internal static object GetChildControls(object target)
		{
			return ((System.Windows.Forms.Control)target).Controls;
		}
		
		
		/// <summary>
		/// ControlCollection.Add appends the control, so the order of calls fixes each child's
		/// index within its parent's collection.
		/// </summary>
		internal static void AddChildControl(object collection, object control)
		{
			((System.Windows.Forms.Control.ControlCollection)collection).Add((System.Windows.Forms.Control)control);
		}
		
		
		internal static void SetPanelBackgroundImage(object target, object value)
		{
			((tbPanel)target).tbBackgroundImage = (System.Drawing.Image)value;
		}
		
		
		internal static void SetPanelShowWatermark(object target, bool value)
		{
			((tbPanel)target).tbShowWatermark = value;
		}
		
		
		internal static void SetPanelWatermarkImage(object target, object value)
		{
			((tbPanel)target).tbWatermark = (System.Drawing.Image)value;
		}
		
		
		/// <summary>
		/// The tbLabel setters from here on cast to tbLabel, so a standard Label passed as target
		/// throws.
		/// </summary>
		internal static void SetLabelAdriftWhenHover(object target, bool value)
		{
			((tbLabel)target).tbAdriftWhenHover = value;
		}
		
		
		internal static void SetLabelAutoEllipsis(object target, bool value)
		{
			((tbLabel)target).tbAutoEllipsis = value;
		}
		
		
		internal static void SetLabelAutoSize(object target, bool value)
		{
			((tbLabel)target).tbAutoSize = value;
		}
		
		
		internal static void SetLabelIconPlaceText(object target, int value)
		{
			((tbLabel)target).tbIconPlaceText = value;
		}
		
		
		internal static void SetLabelShadowOffset(object target, System.Drawing.Point value)
		{
			((tbLabel)target).tbShadowOffset = value;
		}
		
		
		internal static System.Drawing.Image GetMusicIconImage()
		{
			return global::quameVik.AppUnion.Properties.Resources.icon_music_100;
		}
		
		
		/// <summary>
		/// Targets the standard PictureBox.Image, not a tb-specific property.
		/// </summary>
		internal static void SetPictureBoxImage(object target, object value)
		{
			((System.Windows.Forms.PictureBox)target).Image = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxAppearance(object target, System.Windows.Forms.Appearance value)
		{
			((System.Windows.Forms.CheckBox)target).Appearance = value;
		}
		
		
		/// <summary>
		/// The check box icon and image setters that follow each cast target to tbCheckBox and
		/// assign one image per check state and mouse state.
		/// </summary>
		internal static void SetCheckBoxIconChecked(object target, object value)
		{
			((tbCheckBox)target).tbIconChecked = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxIconCheckedMouseDown(object target, object value)
		{
			((tbCheckBox)target).tbIconCheckedMouseDown = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxIconCheckedMouseLeave(object target, object value)
		{
			((tbCheckBox)target).tbIconCheckedMouseLeave = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxIconIndeterminate(object target, object value)
		{
			((tbCheckBox)target).tbIconIndeterminate = (System.Drawing.Image)value;
		}
		
		
		/// <summary>
		/// ResourceManager.GetObject returns null when no resource has that name, and throws
		/// ArgumentNullException when the name is null.
		/// </summary>
		internal static object GetResourceObject(object resourceManager, object name)
		{
			return ((System.Resources.ResourceManager)resourceManager).GetObject((string)name);
		}
		
		
		internal static void SetCheckBoxIconUncheckedMouseLeave(object target, object value)
		{
			((tbCheckBox)target).tbIconUnCheckedMouseLeave = (System.Drawing.Image)value;
		}
		
		
		/// <summary>
		/// Takes an ImageState value directly, not as object, so no cast is needed on the value.
		/// </summary>
		internal static void SetCheckBoxIconUncheckedState(object target, ImageState value)
		{
			((tbCheckBox)target).tbIconUnCheckedState = value;
		}
		
		
		internal static void SetCheckBoxImageBackgroundState(object target, ImageState value)
		{
			((tbCheckBox)target).tbImageBackgroundState = value;
		}
		
		
		internal static void SetCheckBoxImageCheckedMouseDown(object target, object value)
		{
			((tbCheckBox)target).tbImageCheckedMouseDown = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxImageCheckedMouseHover(object target, object value)
		{
			((tbCheckBox)target).tbImageCheckedMouseHover = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxImageCheckedMouseLeave(object target, object value)
		{
			((tbCheckBox)target).tbImageCheckedMouseLeave = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxImageUncheckedMouseLeave(object target, object value)
		{
			((tbCheckBox)target).tbImageUnCheckedMouseLeave = (System.Drawing.Image)value;
		}
		
		
		internal static void SetCheckBoxReadOnly(object target, bool value)
		{
			((tbCheckBox)target).tbReadOnly = value;
		}
		
		
		internal static void SetCheckBoxShadow(object target, bool value)
		{
			((tbCheckBox)target).tbShadow = value;
		}
		
		
		internal static void SetCheckBoxShadowOffset(object target, System.Drawing.Point value)
		{
			((tbCheckBox)target).tbShadowOffset = value;
		}
		
		
		/// <summary>
		/// The tooltip text is cast to string, so a non-string value throws, while null is assigned
		/// as null.
		/// </summary>
		internal static void SetCheckBoxToolTip(object target, object value)
		{
			((tbCheckBox)target).tbToolTip = (string)value;
		}
		
		
		/// <summary>
		/// The cast is to ButtonBase, so this works for both buttons and check boxes.
		/// </summary>
		internal static void SetButtonBaseUseVisualStyleBackColor(object target, bool value)
		{
			((System.Windows.Forms.ButtonBase)target).UseVisualStyleBackColor = value;
		}
		
		
		internal static void SetControlVisible(object target, bool value)
		{
			((System.Windows.Forms.Control)target).Visible = value;
		}
		
		
		internal static object GetNavigationPanelBackground()
		{
			return global::quameVik.AppUnion.Properties.Resources.pnl_bg_navigation;
		}
		
		
		internal static void SetPanelSplitText(object target, object value)
		{
			((tbPanel)target).tbSplit = (string)value;
		}
		
		
		internal static void SetPanelWatermarkLocation(object target, System.Drawing.Point value)
		{
			((tbPanel)target).tbWatermarkLocation = value;
		}
		
		
		internal static void SetControlTag(object target, object value)
		{
			((System.Windows.Forms.Control)target).Tag = value;
		}
		
		
		internal static void SetButtonShowToolTip(object target, bool value)
		{
			((tbButton)target).tbShowToolTipOnButton = value;
		}
		
		
		/// <summary>
		/// These ring panel setters write EndText, EndTime, LoadingWave, LoadingWaveString and
		/// MusicLength as given, with no check that the times fall within the music length.
		/// </summary>
		internal static void SetRingPanelEndText(object target, object value)
		{
			((tbRingPanel)target).EndText = (string)value;
		}
		
		
		internal static void SetRingPanelEndTime(object target, int value)
		{
			((tbRingPanel)target).EndTime = value;
		}
		
		
		internal static void SetRingPanelLoadingWave(object target, bool value)
		{
			((tbRingPanel)target).LoadingWave = value;
		}
		
		
		internal static void SetRingPanelLoadingWaveText(object target, object value)
		{
			((tbRingPanel)target).LoadingWaveString = (string)value;
		}
		
		
		internal static void SetRingPanelMusicLength(object target, int value)
		{
			((tbRingPanel)target).MusicLength = value;
		}
		
		
		/// <summary>
		/// The cast is to ContainerControl, so any form or user control is accepted as target.
		/// </summary>
		internal static void SetContainerAutoScaleMode(object target, System.Windows.Forms.AutoScaleMode value)
		{
			((System.Windows.Forms.ContainerControl)target).AutoScaleMode = value;
		}
		
		
		internal static void SetFormClientSize(object target, System.Drawing.Size value)
		{
			((System.Windows.Forms.Form)target).ClientSize = value;
		}
		
		
		internal static void SetControlName(object target, object value)
		{
			((System.Windows.Forms.Control)target).Name = (string)value;
		}
		
		
		internal static void SetFormStartPosition(object target, System.Windows.Forms.FormStartPosition value)
		{
			((System.Windows.Forms.Form)target).StartPosition = value;
		}
		
		
		/// <summary>
		/// tbGuiBackground and the two form setters after it require a tbBaseGuiForm target.
		/// </summary>
		internal static void SetFormGuiBackground(object target, object value)
		{
			((tbBaseGuiForm)target).tbGuiBackground = (System.Drawing.Image)value;
		}
		
		
		/// <summary>
		/// Calls EndInit on a component that implements ISupportInitialize; a target without that
		/// interface fails at the cast.
		/// </summary>
		internal static void EndInitialization(object target)
		{
			((System.ComponentModel.ISupportInitialize)target).EndInit();
		}
		
		
		/// <summary>
		/// With performLayout true, ResumeLayout lays out the control at once; with false, it only
		/// re-enables layout.
		/// </summary>
		internal static void ResumeControlLayout(object target, bool performLayout)
		{
			((System.Windows.Forms.Control)target).ResumeLayout(performLayout);
		}
		
		
		/// <summary>
		/// Makes the same ResumeLayout call as ResumeControlLayout.
		/// </summary>
		internal static void ResumeControlLayoutOnly(object target, bool performLayout)
		{
			((System.Windows.Forms.Control)target).ResumeLayout(performLayout);
		}
		
		
		/// <summary>
		/// Takes no arguments and only forwards to Bootstrap2.StartupHelper.Initialize.
		/// </summary>
		internal static void RunHelperInitialization()
		{
			Bootstrap2.StartupHelper.Initialize();
		}
		
		
		internal static object GetApplicationLanguage(object application)
		{
			return ((IApplication)application).Language;
		}
		
		
		internal static object GetProductResource()
		{
			return global::quameVik.AppUnion.Properties.Resources.quameVik;
		}
		
		
		internal static void SetFormAutoSetSize(object target, bool value)
		{
			((tbBaseGuiForm)target).tbAutoSetFormSize = value;
		}
		
		
		internal static void SetFormFunctionMappingKey(object target, quameVik.CoreFoundation.FunctionKey value)
		{
			((tbBaseGuiForm)target).FunctionMappingKey = value;
		}
		
		
		/// <summary>
		/// Returns whatever AndroidMusicNew.Instance yields for the device, typed as object.
		/// </summary>
		internal static object GetAndroidMusicInstance(object device)
		{
			return AndroidMusicNew.Instance((AndroidDevice)device);
		}
		
		
		internal static object GetCurrentUserPlaylist(object player)
		{
			return ((IWMPPlayer)player).CurrentUserPlaylist;
		}
		
		
		/// <summary>
		/// Writes the value as given to CurrentPosition on an IWMPControls target.
		/// </summary>
		internal static void SetPlayerCurrentPosition(object controls, double value)
		{
			((IWMPControls)controls).CurrentPosition = value;
		}
		
		
		internal static object GetPlaylistName(object playlist)
		{
			return ((Playlist)playlist).Name;
		}
		
		
		/// <summary>
		/// The string == operator compares by value, and two nulls compare as equal, so ("a", "a")
		/// gives true and (null, "a") gives false.
		/// </summary>
		internal static bool AreStringsEqual(object left, object right)
		{
			return (string)left == (string)right;
		}
		
		
		internal static object GetMediaTaskInputFile(object task)
		{
			return ((MediaMasterTask)task).InputFile;
		}
		
		
		internal static void StartTimer(object timer)
		{
			((System.Windows.Forms.Timer)timer).Start();
		}
		
		
		/// <summary>
		/// Casts key to string and looks it up through LanguageInterface.GetString.
		/// </summary>
		internal static object GetLocalizedString(object language, object key)
		{
			return ((LanguageInterface)language).GetString((string)key);
		}
		
		
		internal static int GetRingPanelMusicLength(object target)
		{
			return ((tbRingPanel)target).MusicLength;
		}
		
		
		/// <summary>
		/// Writes the current play time into the panel's ndCurrentPlayTime property.
		/// </summary>
		internal static void SetRingPanelCurrentPlayTime(object target, int value)
		{
			((tbRingPanel)target).ndCurrentPlayTime = value;
		}
		
		
		internal static void SetButtonText2(object target, object value)
		{
			((tbButton)target).Text = (string)value;
		}
		
		
		/// <summary>
		/// Supplies one argument, so a format such as "{0} s" with arg 5 gives "5 s". A placeholder
		/// like {1} throws FormatException, and a null format throws ArgumentNullException.
		/// </summary>
		internal static object FormatString(object format, object arg)
		{
			return string.Format((string)format, arg);
		}
		
		
		internal static void SetRingPanelStartText(object target, object value)
		{
			((tbRingPanel)target).StartText = (string)value;
		}
		
		
		/// <summary>
		/// Left, Top and Width are returned in pixels relative to the parent, so Left plus Width
		/// gives the control's right edge; for example, 20 plus 100 gives 120.
		/// </summary>
		internal static int GetControlLeft(object target)
		{
			return ((System.Windows.Forms.Control)target).Left;
		}
		
		
		internal static int GetControlWidth(object target)
		{
			return ((System.Windows.Forms.Control)target).Width;
		}
		
		
		internal static int GetControlTop(object target)
		{
			return ((System.Windows.Forms.Control)target).Top;
		}
		
		
		/// <summary>
		/// Calls the form's own protected OnShown, which on Form raises the Shown event unless this
		/// class overrides it.
		/// </summary>
		internal static void RaiseFormShown(object form, object args)
		{
			((RingMakerFormAndroid)form).OnShown((System.EventArgs)args);
		}
		
		
		/// <summary>
		/// A null text makes the cast succeed but the Length access throw NullReferenceException.
		/// </summary>
		internal static int GetStringLength(object text)
		{
			return ((string)text).Length;
		}
		
		
		/// <summary>
		/// Calls OnClosing with the given CancelEventArgs; the caller can read Cancel afterwards to
		/// see whether a handler set it.
		/// </summary>
		internal static void RaiseFormClosing(object form, object args)
		{
			((RingMakerFormAndroid)form).OnClosing((System.ComponentModel.CancelEventArgs)args);
		}
		
		
		/// <summary>
		/// The Action and Device values come straight from the ConnectionChangedEventArgs passed
		/// in.
		/// </summary>
		internal static DeviceAction GetConnectionChangeAction(object args)
		{
			return ((ConnectionChangedEventArgs)args).Action;
		}
		
		
		internal static object GetConnectionChangeDevice(object args)
		{
			return ((ConnectionChangedEventArgs)args).Device;
		}
		
		
		/// <summary>
		/// The cast is to iPhoneDevice, so a device of any other type throws here.
		/// </summary>
		internal static object GetPhoneSerialNumber(object device)
		{
			return ((iPhoneDevice)device).SerialNumber;
		}
		
		
		/// <summary>
		/// Multiselect must be set before the dialog is shown to have any effect on that showing.
		/// </summary>
		internal static void SetOpenFileDialogMultiselect(object dialog, bool value)
		{
			((System.Windows.Forms.OpenFileDialog)dialog).Multiselect = value;
		}
		
		
		/// <summary>
		/// Blocks until the user closes the dialog and returns DialogResult.OK when a selection is
		/// accepted.
		/// </summary>
		internal static DialogResult ShowCommonDialog(object dialog)
		{
			return ((System.Windows.Forms.CommonDialog)dialog).ShowDialog();
		}
		
		
		/// <summary>
		/// When several files are selected, FileName holds only the first; it is an empty string
		/// when nothing was chosen.
		/// </summary>
		internal static object GetFileDialogFileName(object dialog)
		{
			return ((System.Windows.Forms.FileDialog)dialog).FileName;
		}
		
		
		/// <summary>
		/// Stop and Start do nothing extra when the timer is already in the requested state.
		/// </summary>
		internal static void StopTimer(object timer)
		{
			((System.Windows.Forms.Timer)timer).Stop();
		}
		
		
		internal static int GetRingPanelEndTime(object target)
		{
			return ((tbRingPanel)target).EndTime;
		}
		
		
		/// <summary>
		/// Decimal addition and multiplication throw OverflowException instead of wrapping when the
		/// result is out of range.
		/// </summary>
		internal static decimal AddDecimal(decimal left, decimal right)
		{
			return left + right;
		}
		
		
		/// <summary>
		/// The cast truncates toward zero, so 2.7m gives 2 and -2.7m gives -2, and values outside
		/// the int range throw OverflowException.
		/// </summary>
		internal static int ConvertDecimalToInt(decimal value)
		{
			return (int)value;
		}
		
		
		/// <summary>
		/// Reads NumericUpDown.Value, which the control keeps between its Minimum and Maximum.
		/// </summary>
		internal static decimal GetNumericValue(object target)
		{
			return ((System.Windows.Forms.NumericUpDown)target).Value;
		}
		
		
		/// <summary>
		/// For example, a numeric value of 2.5 multiplied by 1000 gives 2500.0, which
		/// ConvertDecimalToInt turns into 2500.
		/// </summary>
		internal static decimal MultiplyDecimal(decimal left, decimal right)
		{
			return left * right;
		}
		
		
		internal static int GetRingPanelStartTime(object target)
		{
			return ((tbRingPanel)target).StartTime;
		}
		
		/// <summary>
		/// Filter expects pairs separated by '|', such as "Audio|*.mp3", and assigning an odd
		/// number of parts throws ArgumentException.
		/// </summary>
		internal static void SetFileDialogFilter(object dialog, object value)
		{
			((System.Windows.Forms.FileDialog)dialog).Filter = (string)value;
		}
		
		
		/// <summary>
		/// Returns Folder.M4rFolder typed as object.
		/// </summary>
		internal static object GetDefaultFolder()
		{
			return global::quameVik.CoreFoundation.Folder.M4rFolder;
		}
		
		
		internal static void SetRingPanelStartTime(object target, int value)
		{
			((tbRingPanel)target).StartTime = value;
		}
		
		
		/// <summary>
		/// The music fragment accessors read and write CutStartTime, CutEndTime and
		/// MusicPalyStartTime as plain ints, with no conversion applied here.
		/// </summary>
		internal static void SetMusicFragmentCutStartTime(object fragment, int value)
		{
			((MusicFragment)fragment).CutStartTime = value;
		}
		
		
		internal static int GetMusicFragmentCutEndTime(object fragment)
		{
			return ((MusicFragment)fragment).CutEndTime;
		}
		
		
		internal static int GetMusicFragmentPlayStartTime(object fragment)
		{
			return ((MusicFragment)fragment).MusicPalyStartTime;
		}
	}
}
