using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;

using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.Resources;


// The iPod database library (SharePodLib) stays out of the build (README), so the lines that
// use it are compiled only with SHAREPODLIB defined.
#if SHAREPODLIB
using SharePodLib;
#endif
using quameVik.Android;
using quameVik.CoreFoundation;
using quameVik.Components;
using quameVik.Device;
using quameVik.Device.Option;

namespace quameVik.AppUnion
{
	public partial class RingMakerForm : tbBaseGuiForm
	{
		/// <summary>
		/// The cast helpers below throw InvalidCastException when handed the wrong type. A null
		/// argument passes the cast and then fails with NullReferenceException on member access.
		/// </summary>
		internal static bool ReturnTrue()
		{
			return true;
		}

		internal static bool ReturnFalse()
		{
			return false;
		}

		internal static void SetFormIcon(object form, object icon)
		{
			((Form)form).Icon = (Icon)icon;
		}

		internal static void SetControlFont(object control, object font)
		{
			((Control)control).Font = (Font)font;
		}

		internal static void SetButtonEnabled(object button, bool enabled)
		{
			((tbButton)button).Enabled = enabled;
		}

		internal static int GetControlHeight(object control)
		{
			return ((Control)control).Height;
		}

		internal static Color GetControlForeColor(object control)
		{
			return ((Control)control).ForeColor;
		}

		internal static object GetCurrentUserPlaylist(object player)
		{
			return ((IWMPPlayer)player).CurrentUserPlaylist;
		}

		internal static object GetPlaylistName(object playlist)
		{
			return ((Playlist)playlist).Name;
		}

		/// <summary>
		/// Both sides are cast to string, so this is the string inequality operator: an ordinal
		/// value comparison, not a reference check. Two nulls compare equal.
		/// </summary>
		internal static bool StringNotEquals(object left, object right)
		{
			return (string)left != (string)right;
		}

		internal static object GetControlTag(object control)
		{
			return ((Control)control).Tag;
		}

		/// <summary>
		/// This is an ordinal, case-sensitive value comparison. "Ring" and "ring" are not equal,
		/// and null equals only null.
		/// </summary>
		internal static bool StringEquals(object left, object right)
		{
			return (string)left == (string)right;
		}

		internal static object GetControlName(object control)
		{
			return ((Control)control).Name;
		}

		internal static void SetPlayerPosition(object controls, double position)
		{
			((IWMPControls)controls).CurrentPosition = position;
		}

		internal static object GetMediaSourceUrl(object media)
		{
			return ((WMPMedia)media).sourceURL;
		}

		internal static WMPPlayState GetNewPlayState(object args)
		{
			return ((MediaPlayStateChangedEventArgs)args).NewPlayState;
		}

		internal static void StartTimer(object timer)
		{
			((System.Windows.Forms.Timer)timer).Start();
		}

		internal static void SetControlTag(object control, object tag)
		{
			((Control)control).Tag = tag;
		}

		internal static object GetLocalizedString(object language, object key)
		{
			return ((LanguageInterface)language).GetString((string)key);
		}

		internal static void SetButtonText2(object button, object text)
		{
			((tbButton)button).Text = (string)text;
		}

		internal static void SetCurrentPlayTime(object panel, int value)
		{
			((tbRingPanel)panel).ndCurrentPlayTime = value;
		}

		internal static void SetControlText(object control, object text)
		{
			((Control)control).Text = (string)text;
		}

		/// <summary>
		/// A null argument is treated as empty, so ConcatStrings(null, "a") returns "a".
		/// </summary>
		internal static object ConcatStrings(object first, object second)
		{
			return string.Concat((string)first, (string)second);
		}

		/// <summary>
		/// Throws FormatException if the format string refers to any index above {0}.
		/// </summary>
		internal static object FormatString(object format, object arg)
		{
			return string.Format((string)format, arg);
		}

		internal static void SetLoadingWaveString(object panel, object text)
		{
			((tbRingPanel)panel).LoadingWaveString = (string)text;
		}

		internal static int GetControlLeft(object control)
		{
			return ((Control)control).Left;
		}

		internal static int GetControlWidth(object control)
		{
			return ((Control)control).Width;
		}

		internal static int GetStringLength(object text)
		{
			return ((string)text).Length;
		}

		internal static void StopPlayer(object controls)
		{
			((IWMPControls)controls).Stop();
		}

		internal static void SetFileDialogFilter(object dialog, object filter)
		{
			((FileDialog)dialog).Filter = (string)filter;
		}

		internal static DialogResult ShowCommonDialog(object dialog)
		{
			return ((CommonDialog)dialog).ShowDialog();
		}

		internal static void StopTimer(object timer)
		{
			((System.Windows.Forms.Timer)timer).Stop();
		}

		/// <summary>
		/// Decimal arithmetic keeps base-10 precision. For example, 1.5m * 1000m gives exactly
		/// 1500.0m, with no binary rounding error.
		/// </summary>
		internal static decimal MultiplyDecimals(decimal left, decimal right)
		{
			return left * right;
		}

		internal static decimal GetNumericValue(object numeric)
		{
			return ((NumericUpDown)numeric).Value;
		}

		/// <summary>
		/// The cast truncates toward zero, so 2.9m becomes 2 and -2.9m becomes -2. Values outside
		/// the int range throw OverflowException.
		/// </summary>
		internal static int DecimalToInt(decimal value)
		{
			return (int)value;
		}

		internal static int GetEndTime(object panel)
		{
			return ((tbRingPanel)panel).EndTime;
		}

		internal static decimal AddDecimals(decimal left, decimal right)
		{
			return left + right;
		}

		internal static void CloseForm(object form)
		{
			((Form)form).Close();
		}

		internal static object GetRingtoneFolder()
		{
			return Folder.M4rFolder;
		}

		internal static object ReplaceIllegalNameChars(object name)
		{
			return Common.ReplaceWinIllegalName((string)name);
		}

		internal static void SetFileDialogFileName(object dialog, object fileName)
		{
			((FileDialog)dialog).FileName = (string)fileName;
		}

		internal static int GetMusicLength(object panel)
		{
			return ((tbRingPanel)panel).MusicLength;
		}

		internal static void SetStartTime(object panel, int value)
		{
			((tbRingPanel)panel).StartTime = value;
		}

		internal static void SetCutEndTime(object fragment, int value)
		{
			((MusicFragment)fragment).CutEndTime = value;
		}

		internal static bool IsPlaying(object panel)
		{
			return ((tbRingPanel)panel).ndIsPlay;
		}

		internal static int GetCutEndTime(object fragment)
		{
			return ((MusicFragment)fragment).CutEndTime;
		}

		internal static int GetMusicPlayStartTime(object fragment)
		{
			return ((MusicFragment)fragment).MusicPalyStartTime;
		}

		/// <summary>
		/// File.Move throws IOException if the destination already exists. Clear or rename the
		/// target first.
		/// </summary>
		internal static void MoveFile(object source, object destination)
		{
			File.Move((string)source, (string)destination);
		}

		internal static void SetMediaInputFile(object task, object path)
		{
			((MediaMasterTask)task).InputFile = (string)path;
		}

		internal static void SetMediaOutputFile(object task, object path)
		{
			((MediaMasterTask)task).OutputFile = (string)path;
		}

		/// <summary>
		/// The returned extension includes the leading dot, for example ".mp3". It is empty when
		/// the name has none.
		/// </summary>
		internal static object GetFileExtension(object path)
		{
			return Path.GetExtension((string)path);
		}

		/// <summary>
		/// Returns null for a root path such as "C:\", so callers should not assume a directory
		/// comes back.
		/// </summary>
		internal static object GetParentDirectory(object path)
		{
			return Path.GetDirectoryName((string)path);
		}

		internal static object GetMediaOutputFile(object task)
		{
			return ((MediaMasterTask)task).OutputFile;
		}

		/// <summary>
		/// Only {0} to {2} are valid in the format. A higher index throws FormatException.
		/// </summary>
		internal static object FormatThreeArgs(object format, object arg0, object arg1, object arg2)
		{
			return string.Format((string)format, arg0, arg1, arg2);
		}

		internal static object GetMediaInputFile(object task)
		{
			return ((MediaMasterTask)task).InputFile;
		}

		/// <summary>
		/// The overwrite-free overload is used, so copying onto an existing file throws
		/// IOException.
		/// </summary>
		internal static void CopyFile(object source, object destination)
		{
			File.Copy((string)source, (string)destination);
		}

		internal static int GetConvertProgressValue(object args)
		{
			return ((ConvertProgressArgs)args).ProgressValue;
		}

		internal static void SetControlLocation(object control, Point location)
		{
			((Control)control).Location = location;
		}

		internal static object GetControlFont(object control)
		{
			return ((Control)control).Font;
		}

		internal static object GetMp3Title(object info)
		{
			return ((Mp3Info)info).Title;
		}

		internal static TimeSpan GetAudioDuration(object properties)
		{
			return ((quameVik.Taglib.AudioVideoProperties)properties).Duration;
		}

		internal static object GetControlText(object control)
		{
			return ((Control)control).Text;
		}

		internal static object FormatCommonString(object text, int value, bool flag)
		{
			return Common.StringFormat((string)text, value, flag);
		}

		internal static bool FileExists(object path)
		{
			return File.Exists((string)path);
		}

		internal static void SetMusicLength(object panel, int value)
		{
			((tbRingPanel)panel).MusicLength = value;
		}

		internal static void SetFragmentStartTime(object fragment, int value)
		{
			((MusicFragment)fragment).StartTime = value;
		}

		internal static void SetFragmentEndTime(object fragment, int value)
		{
			((MusicFragment)fragment).EndTime = value;
		}

		internal static void SetMusicPlayStartTime(object fragment, int value)
		{
			((MusicFragment)fragment).MusicPalyStartTime = value;
		}

		internal static object GetTempFilePath()
		{
			return Folder.GetTempFilePath();
		}

		internal static int GetIntArrayListCount(object list)
		{
			return ((List<int[]>)list).Count;
		}

		/// <summary>
		/// Floor rounds toward negative infinity. 2.7 becomes 2, but -2.3 becomes -3, not -2 as
		/// truncation would give.
		/// </summary>
		internal static double FloorValue(double value)
		{
			return Math.Floor(value);
		}

		internal static void SetCurvePoints(object fragment, object points)
		{
			((MusicFragment)fragment).CurvePoints = (PointF[])points;
		}

		/// <summary>
		/// True when called from a thread other than the one that created the control. In that case
		/// it must be reached through Invoke or BeginInvoke.
		/// </summary>
		internal static bool IsInvokeRequired(object control)
		{
			return ((Control)control).InvokeRequired;
		}

		internal static void SetControlEnabled(object control, bool enabled)
		{
			((Control)control).Enabled = enabled;
		}

		internal static object AddUserPlaylist2(object player, object name)
		{
			return ((IWMPPlayer)player).AddUserPlaylist((string)name);
		}

		internal static object GetUserPlaylist2(object player, object name)
		{
			return ((IWMPPlayer)player).GetUserPlaylist((string)name);
		}

		internal static void ClearPlaylist(object playlist)
		{
			((Playlist)playlist).Clear();
		}

		internal static void PlayPlayer(object controls)
		{
			((IWMPControls)controls).Play();
		}

		/// <summary>
		/// Runs queued window messages inside the current call. Event handlers, including repeated
		/// button clicks, can re-enter the code that called this before it returns.
		/// </summary>
		internal static void ProcessPendingEvents()
		{
			Application.DoEvents();
		}

		/// <summary>
		/// On the UI thread this freezes painting and input for the whole interval, unless it is
		/// paired with ProcessPendingEvents.
		/// </summary>
		internal static void SleepThread(int milliseconds)
		{
			Thread.Sleep(milliseconds);
		}

		internal static int GetStartTime(object panel)
		{
			return ((tbRingPanel)panel).StartTime;
		}

		internal static bool IsChecked(object checkBox)
		{
			return ((CheckBox)checkBox).Checked;
		}

		internal static void SetMediaKind(object info, Media_Kind kind)
		{
			((Mp3Info)info).MediaKind = kind;
		}

		internal static object GetMusicDatabase()
		{
			return MusicDB.Instance();
		}

		internal static bool DeleteMusicInfo(object database, object key)
		{
			return ((MusicDB)database).Delete_MusicInfo((string)key);
		}

		internal static bool InsertMusicInfo(object database, object info)
		{
			return ((MusicDB)database).Insert_MusicInfo((MusicInfo)info);
		}

		internal static decimal IntToDecimal(int value)
		{
			return (decimal)value;
		}

		/// <summary>
		/// Throws ArgumentOutOfRangeException when the value lies outside the control's Minimum and
		/// Maximum. Clamp before assigning.
		/// </summary>
		internal static void SetNumericValue(object numeric, decimal value)
		{
			((NumericUpDown)numeric).Value = value;
		}

		/// <summary>
		/// Compares component by component, so 1.10 is greater than 1.9. A Version with fewer
		/// components ranks lower: 1.2 is less than 1.2.0.
		/// </summary>
		internal static bool IsVersionLessThan(object left, object right)
		{
			return (Version)left < (Version)right;
		}

#if SHAREPODLIB
		internal static object GetIPodInstance(object device, bool flag)
		{
			return IPod.Instance((iPhoneDevice)device, flag);
		}
#endif

		internal static Color GetRedColor()
		{
			return Color.Red;
		}

		internal static void ClearStringList(object list)
		{
			((List<string>)list).Clear();
		}

#if SHAREPODLIB
		/// <summary>
		/// Removing a handler that was never attached is a no-op. Removal is needed to stop a
		/// long-lived instance from keeping this form alive.
		/// </summary>
		internal static void RemoveSyncEndHandler(object iPod, object handler)
		{
			((IPod)iPod).SyncEnd -= (EventHandler)handler;
		}

		internal static object GetSyncMediaCurrent(object args)
		{
			return ((SyncMediaEventArgs)args).Current;
		}

		internal static object GetTrackFileSize(object track)
		{
			return ((SharePodLib.Parsers.iTunesDB.Track)track).FileSize;
		}
#endif

		internal static int GetCutStartTime(object fragment)
		{
			return ((MusicFragment)fragment).CutStartTime;
		}

		internal static int GetFragmentMusicLength(object fragment)
		{
			return ((MusicFragment)fragment).MusicLength;
		}

		internal static int GetFragmentStartTime(object fragment)
		{
			return ((MusicFragment)fragment).StartTime;
		}

		internal static void SetCutStartTime(object fragment, int value)
		{
			((MusicFragment)fragment).CutStartTime = value;
		}

		internal static void SetFragmentMusicLength(object fragment, int value)
		{
			((MusicFragment)fragment).MusicLength = value;
		}

		internal static object GetCurvePoints(object fragment)
		{
			return ((MusicFragment)fragment).CurvePoints;
		}

		internal static bool IsFocused(object control)
		{
			return ((Control)control).Focused;
		}

		internal static bool FocusControl(object control)
		{
			// Returns false when the control cannot take focus, for example when it is hidden or
			// disabled. The call does not throw.
			return ((Control)control).Focus();
		}

		internal static void DisposeForm(object form, bool disposing)
		{
			((RingMakerForm)form).Dispose(disposing);
		}

		/// <summary>
		/// Must be matched by an EndInit call, or the component stays in its initializing state.
		/// </summary>
		internal static void BeginInitialize(object component)
		{
			((ISupportInitialize)component).BeginInit();
		}

		/// <summary>
		/// Layout stays suspended until a matching ResumeLayout. Calls nest, so each suspend needs
		/// its own resume.
		/// </summary>
		internal static void SuspendControlLayout(object control)
		{
			((Control)control).SuspendLayout();
		}

		internal static void SetControlName(object control, object name)
		{
			((Control)control).Name = (string)name;
		}

		internal static void SetControlPadding(object control, Padding padding)
		{
			((Control)control).Padding = padding;
		}

		internal static void SetControlTabIndex(object control, int tabIndex)
		{
			((Control)control).TabIndex = tabIndex;
		}

		internal static void SetButtonAutoSize(object button, bool autoSize)
		{
			((tbButton)button).tbAutoSize = autoSize;
		}

		internal static void SetButtonBadgeNumber(object button, int number)
		{
			((tbButton)button).tbBadgeNumber = number;
		}

		internal static void SetButtonEndEllipsis(object button, bool endEllipsis)
		{
			((tbButton)button).tbEndEllipsis = endEllipsis;
		}

		internal static void SetButtonIconImage(object button, object image)
		{
			((tbButton)button).tbIconImage = (Image)image;
		}

		internal static void SetButtonIconImageAlign(object button, ContentAlignment align)
		{
			((tbButton)button).tbIconImageAlign = align;
		}

		internal static void SetButtonIconImageState(object button, ImageState state)
		{
			((tbButton)button).tbIconImageState = state;
		}

		internal static void SetButtonImageMouseDown(object button, object image)
		{
			((tbButton)button).tbImageMouseDown = (Image)image;
		}

		internal static void SetButtonImageMouseHover(object button, object image)
		{
			((tbButton)button).tbImageMouseHover = (Image)image;
		}
	}
}
