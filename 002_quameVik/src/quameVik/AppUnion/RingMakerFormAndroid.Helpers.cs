using System;
using System.IO;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Taglib;

namespace quameVik.AppUnion
{
	/// <summary>
	/// Description of RingMakerFormAndroid.
	/// </summary>
	public partial class RingMakerFormAndroid : tbBaseGuiForm
	{
		#region 辅助方法

		/// <summary>
		/// Each helper takes object arguments and casts them to the real type, so passing the wrong
		/// type throws InvalidCastException at the cast rather than failing at compile time.
		/// </summary>
		internal static bool TextNotEqual(object left, object right)
		{
			// Compares string values with ordinal equality, and two nulls count as equal, so two
			// null arguments return false.
			return (string)left != (string)right;
		}

		internal static void SetOutputFile(object task, object path)
		{
			((MediaMasterTask)task).OutputFile = (string)path;
		}

		internal static object GetOutputFile(object task)
		{
			return ((MediaMasterTask)task).OutputFile;
		}

		internal static object ConcatStrings(object first, object second)
		{
			return string.Concat((string)first, (string)second);
		}

		internal static bool RunCreateRingtone(object task)
		{
			return ((MediaMasterTask)task).CreateRingtone();
		}

		internal static int GetProgressValue(object args)
		{
			return ((ConvertProgressArgs)args).ProgressValue;
		}

		internal static object GetArtist(object info)
		{
			return ((Mp3Info)info).Artist;
		}

		internal static object GetMp3Title(object info)
		{
			return ((Mp3Info)info).Title;
		}

		internal static object CreateTagFile(object path)
		{
			return quameVik.Taglib.File.Create((string)path);
		}

		internal static object GetTagTitle(object tag)
		{
			return ((Tag)tag).Title;
		}

		internal static object GetFileProperties(object file)
		{
			return ((quameVik.Taglib.File)file).Properties;
		}

		internal static TimeSpan GetDuration(object properties)
		{
			return ((AudioVideoProperties)properties).Duration;
		}

		internal static object FormatWithFlag(object format, int value, bool flag)
		{
			return Common.StringFormat((string)format, value, flag);
		}

		internal static void SetInputFile(object task, object path)
		{
			((MediaMasterTask)task).InputFile = (string)path;
		}

		internal static bool FileExists(object path)
		{
			return System.IO.File.Exists((string)path);
		}

		internal static object GetControlName(object control)
		{
			return ((Control)control).Name;
		}

		internal static void SetCurvePoints(object panel, object points)
		{
			((tbRingPanel)panel).CurvePoints = (PointF[])points;
		}

		internal static object BuildWaveforms(object task, bool flag)
		{
			return ((MediaMasterTask)task).CreateWaves(flag);
		}

		internal static double FloorValue(double value)
		{
			// Rounds toward negative infinity, so 2.7 becomes 2 and -2.3 becomes -3.
			return Math.Floor(value);
		}

		internal static WMPPlayState GetPlayState(object player)
		{
			return ((IWMPPlayer)player).PlayState;
		}

		internal static void StopPlayback(object controls)
		{
			((IWMPControls)controls).Stop();
		}

		internal static void ClearPlaylist(object playlist)
		{
			((Playlist)playlist).Clear();
		}

		internal static void SetPlayingState(object panel, bool value)
		{
			((tbRingPanel)panel).ndIsPlay = value;
		}

		internal static object FetchUserPlaylist(object player, object name)
		{
			return ((IWMPPlayer)player).GetUserPlaylist((string)name);
		}

		internal static void PlayMedia(object controls)
		{
			((IWMPControls)controls).Play();
		}

		internal static void ProcessPendingEvents()
		{
			// Runs queued window messages on the calling thread, so click and paint handlers can
			// run again before this returns and must tolerate re-entry.
			Application.DoEvents();
		}

		internal static object ToLowerText(object text)
		{
			// ToLower uses the current culture, so the result can vary with the machine's language
			// settings.
			return ((string)text).ToLower();
		}

		internal static object FormatText(object format, object first, object second)
		{
			return string.Format((string)format, first, second);
		}

		internal static void SetVideoStartTime(object video, double value)
		{
			((quameVik.CoreFoundation.VideoInfo)video).StartTime = value;
		}

		internal static object GetMediaInfo(object task)
		{
			return ((MediaMasterTask)task).Info;
		}

		/// <summary>
		/// True when the caller is not on the thread that created the control's handle; use
		/// InvokeOnControl in that case before touching the control.
		/// </summary>
		internal static bool IsInvokeRequired(object control)
		{
			return ((Control)control).InvokeRequired;
		}

		internal static object InvokeOnControl(object control, object method, object args)
		{
			// Invoke blocks the caller until the UI thread has run the delegate, and args must
			// match the delegate's parameters in count and type.
			return ((Control)control).Invoke((Delegate)method, (object[])args);
		}

		internal static void WaitForSeconds(double seconds)
		{
			Utility.WaitSeconds(seconds);
		}

		internal static object GetMp3FilePath(object info)
		{
			return ((Mp3Info)info).FilePath;
		}

		internal static object GetBaseFileName(object path)
		{
			return Path.GetFileNameWithoutExtension((string)path);
		}

		internal static object GetMusicManager()
		{
			return quameVik.CoreFoundation.MusicManage.Instance();
		}

		/// <summary>
		/// NumericUpDown throws ArgumentOutOfRangeException when the value lies outside its Minimum
		/// and Maximum.
		/// </summary>
		internal static void SetNumericValue(object control, decimal value)
		{
			((NumericUpDown)control).Value = value;
		}

		internal static decimal ToDecimal(int value)
		{
			return (decimal)value;
		}

		internal static object ReplaceIllegalFileChars(object name)
		{
			return Utility.ReplaceWinIllegalName((string)name);
		}

		internal static object ConcatThreeStrings(object first, object second, object third)
		{
			return string.Concat((string)first, (string)second, (string)third);
		}

		internal static Color GetRedColor()
		{
			return Color.Red;
		}

		internal static void ClearStringList(object list)
		{
			((List<string>)list).Clear();
		}

		internal static object GetFileOnPc(object args)
		{
			return ((DataTransferEventArgs)args).FileOnPC;
		}

		internal static long GetTransSize(object args)
		{
			return ((DataTransferEventArgs)args).TransSize;
		}

		internal static object FormatFileSizeText(long size)
		{
			return Utility.FormatFileSize(size);
		}

		internal static long GetFileSize(object args)
		{
			return ((DataTransferEventArgs)args).FileSize;
		}

		internal static void LogExceptionMessage(object message)
		{
			Common.LogException((string)message);
		}

		internal static int GetCutStartTime(object fragment)
		{
			return ((MusicFragment)fragment).CutStartTime;
		}

		internal static int GetEndTime(object fragment)
		{
			return ((MusicFragment)fragment).EndTime;
		}

		/// <summary>
		/// Writes the MusicPalyStartTime property under its existing spelling.
		/// </summary>
		internal static void SetMusicPlayStartTime(object fragment, int value)
		{
			((MusicFragment)fragment).MusicPalyStartTime = value;
		}

		internal static void SetStartTime(object fragment, int value)
		{
			((MusicFragment)fragment).StartTime = value;
		}

		internal static void SetEndTime(object fragment, int value)
		{
			((MusicFragment)fragment).EndTime = value;
		}

		internal static object GetCurvePoints(object fragment)
		{
			return ((MusicFragment)fragment).CurvePoints;
		}

		internal static void InvalidateControl(object control)
		{
			((Control)control).Invalidate();
		}

		internal static bool IsFocused(object control)
		{
			return ((Control)control).Focused;
		}

		internal static bool FocusControl(object control)
		{
			return ((Control)control).Focus();
		}

		internal static bool CopyToPhoneFile(object device, object source, object target, object handler)
		{
			// The handler receives transfer events, which carry FileOnPC, TransSize and FileSize.
			return ((AndroidDevice)device).CopyToPhone((string)source, (string)target, (DataTransferEventHandler)handler);
		}

		internal static void SetIsRingtone(object track, bool value)
		{
			((Track)track).IsRingtone = value;
		}

		#endregion

		#region 委托

		/// <summary>
		/// Signatures for marshalling these UI updates through Control.Invoke when called off the
		/// UI thread.
		/// </summary>
		private delegate void ImportRingtoneDelegate(string text);
		private delegate void SetEditingStateDelegate(bool isEditing, string text);
		private delegate void FlagSetHandler(bool flag);
		private delegate void FlagToggleHandler(bool flag);

		#endregion
	}
}
