/*
 * Wraps single operations on this form's controls, the wider Windows Forms runtime, the registry,
 * strings, culture, devices and package data in static methods. They mostly take and return object
 * and cast to the concrete type inside. Instance members of the form are reached by passing the
 * form itself as the first argument, so each helper reads one field or calls one member and
 * returns the result unchanged. No state is stored here. A wrong argument type fails as
 * InvalidCastException at the cast, and a null receiver as NullReferenceException.
 * MethodImplOptions.NoInlining keeps each helper a separate call frame rather than letting the JIT
 * merge it into its caller.
 */
namespace quameVik.PkgInstaller
{
	using quameVik.Components;
	using quameVik.CoreFoundation;
	using quameVik.Device;
	using Microsoft.VisualBasic.CompilerServices;
	using Microsoft.Win32;
	using System;
	using System.Collections.Generic;
	using System.Collections.ObjectModel;
	using System.ComponentModel;
	using System.Drawing;
	using System.Globalization;
	using System.IO;
	using System.Runtime.CompilerServices;
	using System.Threading;
	using System.Windows.Forms;

	public partial class PkgInfoForm : tbBaseGuiForm
	{
		/// <summary>
		/// Returns the form's lblType field as object, so the caller must cast it back before use.
		/// Setters such as SetLabelShadow cast to tbLabel, so the field only works with them if it
		/// is a tbLabel.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetTypeLabel(object form)
		{
			return ((PkgInfoForm)form).lblType;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSizeLabel(object form)
		{
			return ((PkgInfoForm)form).lblSize;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetIpaNameLabel(object form)
		{
			return ((PkgInfoForm)form).labIPAName;
		}

		/// <summary>
		/// The tbLabel cast means a plain Label or LinkLabel throws InvalidCastException here,
		/// before the property is touched.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLabelAdriftWhenHover(object label, bool value)
		{
			((tbLabel)label).tbAdriftWhenHover = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLabelShadow(object label, bool value)
		{
			((tbLabel)label).tbShadow = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLoadingDevicePictureBox(object form)
		{
			return ((PkgInfoForm)form).pbLoadingDevice;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLoadingDeviceLabel(object form)
		{
			return ((PkgInfoForm)form).lblLoadingDevice;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceContextMenu(object form)
		{
			return ((PkgInfoForm)form).menuDevice;
		}

		/// <summary>
		/// Together with GetContextMenuItemTwo and GetContextMenuItemThree, this maps to
		/// ToolStripMenuItem2 through ToolStripMenuItem4. The helper numbering is therefore one
		/// lower than the field numbering.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetContextMenuItemOne(object form)
		{
			return ((PkgInfoForm)form).ToolStripMenuItem2;
		}

		/// <summary>
		/// The string cast lets null through, which gives the item a null Name. Any non-string
		/// value throws instead.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolStripItemName(object item, object value)
		{
			((ToolStripItem)item).Name = (string)value;
		}

		/// <summary>
		/// Size is a value type, so the item receives its own copy of the width and height.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolStripItemSize(object item, Size value)
		{
			((ToolStripItem)item).Size = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetContextMenuItemTwo(object form)
		{
			return ((PkgInfoForm)form).ToolStripMenuItem3;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolStripItemText(object item, object value)
		{
			((ToolStripItem)item).Text = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetContextMenuItemThree(object form)
		{
			return ((PkgInfoForm)form).ToolStripMenuItem4;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetHomeLink(object form)
		{
			return ((PkgInfoForm)form).lblHome;
		}

		/// <summary>
		/// The argument must be a LinkLabel. SetLabelTabStop below casts only to Label, which
		/// LinkLabel derives from, so that setter also accepts links.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLinkBehavior(object link, LinkBehavior value)
		{
			((LinkLabel)link).LinkBehavior = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLabelTabStop(object label, bool value)
		{
			((Label)label).TabStop = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLinkLabelText(object link, object value)
		{
			((LinkLabel)link).Text = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetClosestTimeLabel(object form)
		{
			return ((PkgInfoForm)form).lblClostTime;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetHelpLink(object form)
		{
			return ((PkgInfoForm)form).lblHelp;
		}

		/// <summary>
		/// The resource is returned as object so it can go straight into SetControlBackgroundImage,
		/// which casts it to Image.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPkgInstallHelpResource()
		{
			return My.Resources.Resources.PkgInstall_Help;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlBackgroundImage(object control, object value)
		{
			((Control)control).BackgroundImage = (System.Drawing.Image)value;
		}

		/// <summary>
		/// The layout decides how the image set by SetControlBackgroundImage fills the control, for
		/// example tiled, centered or stretched.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlBackgroundImageLayout(object control, ImageLayout value)
		{
			((Control)control).BackgroundImageLayout = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetFormBackColor(object form, Color value)
		{
			((Form)form).BackColor = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetFormMaximizeBox(object form, bool value)
		{
			((Form)form).MaximizeBox = value;
		}

		/// <summary>
		/// Accepts null through the string cast, like the other text setters.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBaseFormSplit(object form, object value)
		{
			((tbBaseGuiForm)form).tbSplit = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBaseFormTitleLocation(object form, Point value)
		{
			((tbBaseGuiForm)form).tbTitleLocation = value;
		}

		/// <summary>
		/// Ends a batch initialization opened with ISupportInitialize.BeginInit on the same object.
		/// Components that implement the interface apply deferred settings at this point, so this
		/// call has to come after all their properties are set.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void EndSupportInit(object target)
		{
			((ISupportInitialize)target).EndInit();
		}

		/// <summary>
		/// Passing true makes ResumeLayout run any pending layout at once. Passing false leaves it
		/// pending until PerformControlLayout or the next layout event.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ResumeControlLayout(object control, bool value)
		{
			((Control)control).ResumeLayout(value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void PerformControlLayout(object control)
		{
			((Control)control).PerformLayout();
		}

		/// <summary>
		/// Removing a delegate that is not attached does nothing. Calling this before
		/// AddTimerTickHandler therefore keeps a single subscription even if setup runs twice;
		/// adding twice would fire the handler twice per tick.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveTimerTickHandler(object timer, object handler)
		{
			((System.Windows.Forms.Timer)timer).Tick -= (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddTimerTickHandler(object timer, object handler)
		{
			((System.Windows.Forms.Timer)timer).Tick += (EventHandler)handler;
		}

		/// <summary>
		/// Despite its name, this only runs InitializeComponent on the given form instance.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RefreshFormContent(object form)
		{
			((PkgInfoForm)form).InitializeComponent();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCurrentCulture()
		{
			return CultureInfo.CurrentCulture;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void LogFormException(object message)
		{
			Common.LogException((string)message);
		}

		/// <summary>
		/// ClearProjectError resets the Visual Basic Err state that SetPendingError fills. It is
		/// normally called at the end of a catch block.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearPendingError()
		{
			ProjectData.ClearProjectError();
		}

		/// <summary>
		/// CultureInfo.ToString returns the culture name, for example "en-US" for US English.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCultureName(object culture)
		{
			return ((CultureInfo)culture).ToString();
		}

		/// <summary>
		/// string.Concat treats null as empty. Concat("a", null, "c") gives "ac", and three nulls
		/// give "".
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatThreeStrings(object first, object second, object third)
		{
			return string.Concat((string)first, (string)second, (string)third);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLanguageFolder()
		{
			return Folder.LangFolder;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEmfImage()
		{
			return System.Drawing.Imaging.ImageFormat.Emf;
		}

		/// <summary>
		/// The cast needs exactly ReadOnlyCollection&lt;string&gt;. A list or array of strings
		/// throws InvalidCastException here.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetReadOnlyCollectionCount(object collection)
		{
			return ((ReadOnlyCollection<string>)collection).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool CheckAndroidAvailable()
		{
			return ApkInfoForm.HasiAndroid();
		}

		/// <summary>
		/// Forwards the bool unchanged to RegisterFileAssociation on the given form.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetFormFlag(object form, bool value)
		{
			((PkgInfoForm)form).RegisterFileAssociation(value);
		}

		/// <summary>
		/// ToLower uses the current culture. Under Turkish, for example, "I" lowers to a dotless
		/// "ı", so results can differ between machines.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ToLowerString(object text)
		{
			return ((string)text).ToLower();
		}

		/// <summary>
		/// Only calls RemoveShellMenuEntries on the form instance.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ResetFormState(object form)
		{
			((PkgInfoForm)form).RemoveShellMenuEntries();
		}

		/// <summary>
		/// Application.ThreadException fires for unhandled exceptions on Windows Forms UI threads.
		/// Each added delegate is invoked, so adding the same handler twice runs it twice.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddThreadExceptionHandler(object handler)
		{
			Application.ThreadException += (ThreadExceptionEventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCurrentAppDomain()
		{
			return AppDomain.CurrentDomain;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetRowCount(object rows)
		{
			return ((DataGridViewRowCollection)rows).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StartTimer(object timer)
		{
			((System.Windows.Forms.Timer)timer).Start();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetRowSelected(object row, bool value)
		{
			((DataGridViewRow)row).Selected = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetExceptionText(object exception)
		{
			return ((Exception)exception).ToString();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplyBaseFormInterface(object form)
		{
			((tbBaseForm)form).SetInterface();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLocalizedString(object language, object key)
		{
			return ((LanguageInterface)language).GetString((string)key);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatTwoStrings(object first, object second)
		{
			return string.Concat((string)first, (string)second);
		}

		/// <summary>
		/// Left plus GetControlWidth gives the right edge. A control at Left 10 with Width 80 ends
		/// at x = 90.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlLeft(object control)
		{
			return ((Control)control).Left;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlWidth(object control)
		{
			return ((Control)control).Width;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsThreadAlive(object thread)
		{
			return ((Thread)thread).IsAlive;
		}

		/// <summary>
		/// Returns null when the variable is not defined, so callers must check before using the
		/// value as a string.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEnvironmentVariableValue(object name)
		{
			return Environment.GetEnvironmentVariable((string)name);
		}

		/// <summary>
		/// RegistryKey.GetValue returns null when the named value is absent.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetRegistryValue(object key, object name)
		{
			return ((RegistryKey)key).GetValue((string)name);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool HasWelmeroInstalled()
		{
			return ApkInfoForm.HasWelmero();
		}

		/// <summary>
		/// CreateSubKey opens the subkey if it already exists and creates it otherwise. The
		/// permission check argument decides whether access is checked once for the key or on each
		/// operation.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateRegistrySubKey(object key, object name, RegistryKeyPermissionCheck permissionCheck)
		{
			return ((RegistryKey)key).CreateSubKey((string)name, permissionCheck);
		}

		/// <summary>
		/// Stores the value with the given registry kind. SetRegistryValue below infers the kind
		/// from the .NET type instead: a string becomes REG_SZ and an int becomes REG_DWORD.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetRegistryValueWithKind(object key, object name, object value, RegistryValueKind kind)
		{
			((RegistryKey)key).SetValue((string)name, value, kind);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetRegistryValue(object key, object name, object value)
		{
			((RegistryKey)key).SetValue((string)name, value);
		}

		/// <summary>
		/// Uses Visual Basic comparison rules. With textCompare true, strings compare without
		/// regard to case, so "ABC" and "abc" are not unequal and the result is false.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool CompareObjectsNotEqual(object left, object right, bool textCompare)
		{
			return Operators.ConditionalCompareObjectNotEqual(left, right, textCompare);
		}

		/// <summary>
		/// Records the exception as the current Visual Basic Err value. ClearPendingError undoes
		/// this.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetPendingError(object exception)
		{
			ProjectData.SetProjectError((Exception)exception);
		}

		/// <summary>
		/// File.Exists returns false, rather than throwing, for null, empty or invalid paths and
		/// for paths it cannot access.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool FileExists(object path)
		{
			return File.Exists((string)path);
		}

		/// <summary>
		/// Closes the handle from OpenRegistrySubKey, CreateRegistrySubKey or
		/// CreateRegistrySubKeyDefault. Writes made through the key are flushed at this point.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void CloseRegistryKey(object key)
		{
			((RegistryKey)key).Close();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConvertToString(object value)
		{
			return Conversions.ToString(value);
		}

		/// <summary>
		/// OpenSubKey returns null when the subkey is missing. With writable false the key is
		/// read-only, and SetValue through it throws UnauthorizedAccessException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object OpenRegistrySubKey(object key, object name, bool writable)
		{
			return ((RegistryKey)key).OpenSubKey((string)name, writable);
		}

		/// <summary>
		/// This overload of DeleteValue throws ArgumentException when the named value does not
		/// exist.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DeleteRegistryValue(object key, object name)
		{
			((RegistryKey)key).DeleteValue((string)name);
		}

		/// <summary>
		/// With throwOnMissing false, an absent subkey is ignored. A subkey that still has child
		/// subkeys makes DeleteSubKey throw InvalidOperationException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DeleteRegistrySubKey(object key, object name, bool throwOnMissing)
		{
			((RegistryKey)key).DeleteSubKey((string)name, throwOnMissing);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateRegistrySubKeyDefault(object key, object name)
		{
			return ((RegistryKey)key).CreateSubKey((string)name);
		}

		/// <summary>
		/// Only placeholder {0} is filled. FormatString("{0} items", 3) gives "3 items". A {1} in
		/// the format throws FormatException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatString(object format, object arg)
		{
			return string.Format((string)format, arg);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static DialogResult ShowMessageBox(object text, object caption, MessageBoxButtons buttons, MessageBoxIcon icon)
		{
			return MessageBox.Show((string)text, (string)caption, buttons, icon);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetExceptionMessage(object exception)
		{
			return ((Exception)exception).Message;
		}

		/// <summary>
		/// DoEvents processes queued window messages on the current thread. Event handlers can run
		/// re-entrantly while the caller is still in the middle of its own work.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ProcessPendingEvents()
		{
			Application.DoEvents();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsControlHandleCreated(object control)
		{
			return ((Control)control).IsHandleCreated;
		}

		/// <summary>
		/// RuntimeHelpers.GetObjectValue returns a fresh boxed copy for a boxed value type and the
		/// same reference otherwise.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetObjectValueCopy(object value)
		{
			return RuntimeHelpers.GetObjectValue(value);
		}

		/// <summary>
		/// Queues the delegate on the control's UI thread and returns its IAsyncResult without
		/// waiting. BeginInvoke throws if the control has no handle yet, which is what
		/// IsControlHandleCreated and IsControlDisposed let callers check first.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BeginControlInvoke(object control, object method, object args)
		{
			return ((Control)control).BeginInvoke((Delegate)method, (object[])args);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static DeviceAction GetConnectionAction(object args)
		{
			return ((ConnectionChangedEventArgs)args).Action;
		}

		/// <summary>
		/// Returns -1, 0 or 1 under Visual Basic rules, where null counts as an empty string.
		/// CompareString(null, "", false) is 0.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int CompareStrings(object left, object right, bool textCompare)
		{
			return Operators.CompareString((string)left, (string)right, textCompare);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsControlDisposed(object control)
		{
			return ((Control)control).IsDisposed;
		}

		/// <summary>
		/// True when the call comes from a thread other than the one that created the control's
		/// handle. In that case control members must be reached through BeginControlInvoke.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsInvokeRequired(object control)
		{
			return ((Control)control).InvokeRequired;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetDeviceCount(object devices)
		{
			return ((List<iPhoneDevice>)devices).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceName(object device)
		{
			return ((iPhoneDevice)device).DeviceName;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddControlClickHandler(object control, object handler)
		{
			((Control)control).Click += (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatStringWithOptions(object text, int length, bool first, bool second, bool third)
		{
			return Common.StringFormat((string)text, length, first, second, third);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonText2(object button, object value)
		{
			((tbButton)button).Text = (string)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetControlTag(object control, object value)
		{
			((Control)control).Tag = value;
		}

		/// <summary>
		/// Mirrors AddControlClickHandler. It must get the same delegate instance to detach it.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveControlClickHandler(object control, object handler)
		{
			((Control)control).Click -= (EventHandler)handler;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonEnabled(object button, bool value)
		{
			((tbButton)button).Enabled = value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetIpadIconResource()
		{
			return My.Resources.Resources.PkgInstall_IconiPad;
		}

		/// <summary>
		/// Forwards the device to GetDeviceModelName on the form and returns its result as object.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BuildDeviceDisplay(object form, object device)
		{
			return ((PkgInfoForm)form).GetDeviceModelName((iPhoneDevice)device);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsPackageSupported(object form, object path)
		{
			return ((PkgInfoForm)form).IsPackageFile((string)path);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGridRows(object grid)
		{
			return ((DataGridView)grid).Rows;
		}

		/// <summary>
		/// Index 0 inserts above every existing row. An index greater than the row count throws
		/// ArgumentOutOfRangeException.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void InsertGridRow(object rows, int index, object values)
		{
			((DataGridViewRowCollection)rows).Insert(index, (object[])values);
		}

		/// <summary>
		/// DataGridViewBand is the base of both DataGridViewRow and DataGridViewColumn, so one
		/// helper tags either.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBandTag(object band, object value)
		{
			((DataGridViewBand)band).Tag = value;
		}

		/// <summary>
		/// Empties only the List&lt;DataGridViewRow&gt; itself. Rows already in a grid stay there;
		/// ClearGridSelection deselects them.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearRowList(object rows)
		{
			((List<DataGridViewRow>)rows).Clear();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearGridSelection(object grid)
		{
			((DataGridView)grid).ClearSelection();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetNoAppIconResource()
		{
			return My.Resources.Resources.app_icon_noapp;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPackageVersion(object package)
		{
			return ((PackageInfo)package).Version;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPackageGenreId(object package)
		{
			return ((PackageInfo)package).GenreId;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPackageArtistName(object package)
		{
			return ((PackageInfo)package).ArtistName;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceTypeValueLabel2(object form)
		{
			return ((PkgInfoForm)form).lblDeviceTypeValue1;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMinOsVersionLabel(object form)
		{
			return ((PkgInfoForm)form).lblMinOSVersionValue1;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetVersionValueLabel(object form)
		{
			return ((PkgInfoForm)form).lblVersionValue;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCurrentLanguage(object language)
		{
			return ((LanguageInterface)language).CurrentLanguage;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static UIDeviceFamily GetUiDeviceFamily(object package)
		{
			return ((PackageInfo)package).UIDeviceFamily;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAppIconOriginal(object package)
		{
			return ((PackageInfo)package).AppIconOriginal;
		}

		/// <summary>
		/// The image and size go straight to Utility.GetThumbnail, and its result is returned as
		/// object.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetThumbnailImage(object image, Size size)
		{
			return Utility.GetThumbnail((System.Drawing.Image)image, size);
		}

		/// <summary>
		/// Writes the image back to AppIconOriginal, which GetAppIconOriginal reads.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetAppIconOriginal(object package, object image)
		{
			((PackageInfo)package).AppIconOriginal = (System.Drawing.Image)image;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetProductType(object device)
		{
			return ((iPhoneDevice)device).ProductType;
		}

		/// <summary>
		/// This string StartsWith overload compares using the current culture and is
		/// case-sensitive, so "Ab" does not start with "a".
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool StartsWithText(object text, object prefix)
		{
			return ((string)text).StartsWith((string)prefix);
		}
	}
}
