using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;

namespace quameVik.AppUnion
{
	public partial class RingMakerFormAndroid : tbBaseGuiForm
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void LoadWaveform()
		{
			int maxAmplitude = 0;
			int sampleRate = 0;
			SetRingPanelLoadingWave(ringPanel, true);
			// The old curve is cleared first so a failed load leaves no stale waveform on the
			// panel.
			SetCurvePoints(ringPanel, null);
			SetPreviewState(false);
			try
			{
				PointF[] points = null;
				MediaMasterTask waveTask = new MediaMasterTask(ResourceStrings.StringTable.GetString(80298));
				waveTask.InputFile = masterTask.InputFile;
				SetOutputFile(waveTask, ConcatStrings(Folder.GetTempFilePath(), ResourceStrings.StringTable.GetString(80328)));
				BuildWaveforms(waveTask, false);
				maxAmplitude = 0;
				sampleRate = 0;
				List<int[]> waveData = MediaHelper.GetWaveData(waveTask.OutputFile, ref maxAmplitude, ref sampleRate);
				if (waveData != null && waveData.Count > 0)
				{
					int[] samples = waveData[0];
					// One curve point per 0.05 s of audio: step is the number of samples in 0.05
					// s, so at 44100 Hz step is 2205 and a 10 s clip gives 200 points. A sample
					// rate below 20 makes step zero and the division below throws, which the empty
					// catch absorbs.
					int step = (int)FloorValue(0.05 / (1f / sampleRate));
					points = new PointF[samples.Length / step];
					for (int index = 0; index < points.Length; index++)
					{
						// X is time in seconds and Y is the sample scaled by the peak amplitude,
						// so Y stays within -1..1 when maxAmplitude is the largest magnitude.
						points[index] = new PointF(0.05f * index, (float)samples[index * step] / (float)maxAmplitude);
					}
				}
				SetCurvePoints(ringPanel, points);
				currentFragment.CurvePoints = points;
			}
			catch
			{
			}
			// Reached whether or not the waveform load threw, so the loading indicator is always
			// cleared and preview is re-enabled.
			SetRingPanelLoadingWave(ringPanel, false);
			SetPreviewState(true);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void SetPreviewState(bool enabled)
		{
			if (InvokeRequired)
			{
				Invoke(new FlagToggleHandler(SetPreviewState), new object[1]
				{
					enabled
				});
				return;
			}
			ringPanel.Refresh();
			SetButtonEnabled(previewButton, enabled);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void SetEditingState(bool editing, string message)
		{
			if (InvokeRequired)
			{
				Invoke(new SetEditingStateDelegate(SetEditingState), new object[2]
				{
					editing,
					message
				});
				return;
			}
			ringPanel.Visible = !editing;
			if (!editing)
			{
				SetCutRange(ringPanel.StartTime, ringPanel.EndTime);
			}
			SetButtonEnabled(playButton, !editing);
			startSecondBox.Enabled = !editing;
			SetControlEnabled(startMinuteBox, !editing);
			startHundredthBox.Enabled = !editing;
			endMinutes.Enabled = !editing;
			SetControlEnabled(endMinuteBox, !editing);
			SetControlEnabled(endHundredthBox, !editing);
			browseButton.Enabled = !editing;
			previewButton.Enabled = !editing;
			UpdateUndoButton();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void TogglePlayback()
		{
			string state = "";
			if (playButton.Tag != null)
			{
				state = playButton.Tag.ToString();
			}
			// The panel's play flag carries the playback state, so a second press while playing
			// stops playback and resets the panel's play position instead of restarting.
			if (ringPanel.ndIsPlay)
			{
				playButton.Tag = ResourceStrings.StringTable.GetString(80352);
				playbackTimer.Stop();
				ringPanel.ndIsPlay = false;
				ringPanel.ndCurrentPlayTime = 0;
				player.Stop();
				return;
			}
			if (player != null && GetPlayState(player) != WMPPlayState.wmppsStopped)
			{
				StopPlayback(player);
			}
			if (player.GetUserPlaylist(Name) == null)
			{
				((IWMPPlayer)player).AddUserPlaylist(Name);
			}
			ClearPlaylist(player.GetUserPlaylist((string)GetControlName(this)));
			SetControlTag(playButton, ResourceStrings.StringTable.GetString(80364));
			// Panel cut times are relative to the stretch of the song shown, so the stretch's
			// offset is added to get a position in the whole file, in milliseconds.
			playStartTime = currentFragment.CutStartTime + currentFragment.MusicPalyStartTime;
			cutLength = currentFragment.CutEndTime - currentFragment.CutStartTime;
			// A reversed cut gives a zero length rather than a negative one.
			if (cutLength < 0)
			{
				cutLength = 0;
			}
			SetPlayingState(ringPanel, true);
			SetRingPanelCurrentPlayTime(ringPanel, currentFragment.CutStartTime);
			playbackTimer.Start();
			((Playlist)FetchUserPlaylist(player, GetControlName(this))).Add((string)GetMediaTaskInputFile(masterTask));
			player.CurrentUserPlaylist = (Playlist)FetchUserPlaylist(player, Name);
			player.PlaySource = PlaySource.Local;
			PlayMedia(player);
			// The player cannot seek while it is still transitioning, so the start position is set
			// again on each pass and once more after the wait ends; pending UI events are pumped
			// so the window stays responsive during the wait.
			while (player.PlayState == WMPPlayState.wmppsTransitioning)
			{
				ProcessPendingEvents();
				Thread.Sleep(20);
				// Integer division turns milliseconds into whole seconds, so 12345 ms seeks to 12
				// s.
				SetPlayerCurrentPosition(player, playStartTime / 1000);
			}
			SetPlayerCurrentPosition(player, playStartTime / 1000);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ExportRingtone(string outputPath)
		{
			if (!File.Exists((string)GetMediaTaskInputFile(masterTask)))
			{
				return;
			}
			string filePath = outputPath;
			string extension;
			if (OutputFormat != RingtoneOutputFormat.M4r)
			{
				extension = ResourceStrings.StringTable.GetString(80376);
			}
			else
			{
				extension = ResourceStrings.StringTable.GetString(80388);
			}
			// The extension check is done on the lowercased path, so a path that already ends with
			// the extension in any case is not given a second one.
			if (!((string)ToLowerText(outputPath)).EndsWith(extension))
			{
				filePath = (string)FormatText(ResourceStrings.StringTable.GetString(80400), filePath, extension);
			}
			// Start and end are turned from panel-relative milliseconds into absolute seconds for
			// the media task, e.g. a panel start of 5000 with an offset of 60000 gives 65 s.
			double startTime = (double)ringPanel.StartTime + (double)currentFragment.MusicPalyStartTime;
			double endTime = (double)ringPanel.EndTime + (double)currentFragment.MusicPalyStartTime;
			SetVideoStartTime(masterTask.Info, startTime / 1000d);
			((VideoInfo)GetMediaInfo(masterTask)).EndTime = endTime / 1000d;
			masterTask.OutputFile = filePath;
			RunCreateRingtone(masterTask);
			isSaving = false;
			// Import runs only after the ringtone task returns, so the output file exists by the
			// time it is added to the library.
			ImportRingtone(filePath);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ImportRingtone(string filePath)
		{
			// Library import touches form state, so it is marshalled onto the UI thread.
			if (IsInvokeRequired(this))
			{
				InvokeOnControl(this, new ImportRingtoneDelegate(ImportRingtone), new object[1]
				{
					filePath
				});
				return;
			}
			if (!File.Exists(filePath))
			{
				return;
			}
			// Short pause before reading tags from the freshly written file.
			WaitForSeconds(0.1);
			MusicInfo musicInfo = new MusicInfo(filePath);
			// A file with no title tag is listed under its base file name.
			if (((string)GetMp3Title(musicInfo)).Trim().Length == 0)
			{
				musicInfo.Title = (string)GetBaseFileName(GetMp3FilePath(musicInfo));
			}
			musicInfo.MediaKind = Media_Kind.Ringtone;
			// Deleting before inserting keeps a re-exported file from being listed twice.
			MusicDB.Instance().Delete_MusicInfo(filePath);
			MusicDB.Instance().Insert_MusicInfo(musicInfo);
			FolderInfo folder = new FolderInfo(ResourceStrings.StringTable.GetString(80416), Path.GetDirectoryName(filePath), MonitorState.Monitor_File);
			folder.SongList.Add(filePath);
			List<FolderInfo> folders = new List<FolderInfo>();
			folders.Add(folder);
			((MusicManage)GetMusicManager()).FirstImportMusic(folders);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateStartTimeDisplay(int startTime)
		{
			// A start beyond the song length is shown as the song length instead.
			if (startTime <= GetRingPanelMusicLength(ringPanel))
			{
				// Milliseconds are split into minutes, seconds and hundredths, e.g. 83456 ms shows
				// as 1, 23 and 45.
				startMinuteBox.Value = ToDecimal(GetRingPanelStartTime(ringPanel) / 60000);
				SetNumericValue(startSecondBox, (decimal)(GetRingPanelStartTime(ringPanel) / 1000 % 60));
				startHundredthBox.Value = (decimal)(ringPanel.StartTime / 10 % 100);
			}
			else
			{
				SetNumericValue(startMinuteBox, (decimal)(ringPanel.MusicLength / 60000));
				SetNumericValue(startSecondBox, (decimal)(ringPanel.MusicLength / 1000 % 60));
				SetNumericValue(startHundredthBox, (decimal)(GetRingPanelMusicLength(ringPanel) / 10 % 100));
			}
			UpdateTimeLabel();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateEndTimeDisplay(int endTime)
		{
			if (endTime <= ringPanel.MusicLength)
			{
				endMinuteBox.Value = ToDecimal(ringPanel.EndTime / 60000);
				SetNumericValue(endMinutes, (decimal)(GetRingPanelEndTime(ringPanel) / 1000 % 60));
				endHundredthBox.Value = (decimal)(ringPanel.EndTime / 10 % 100);
			}
			else
			{
				SetNumericValue(endMinuteBox, (decimal)(ringPanel.MusicLength / 60000));
				endMinutes.Value = ToDecimal(ringPanel.MusicLength / 1000 % 60);
				endHundredthBox.Value = (decimal)(ringPanel.MusicLength / 10 % 100);
			}
			UpdateTimeLabel();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateTimeLabel()
		{
			int duration = GetRingPanelEndTime(ringPanel) - ringPanel.StartTime;
			// A reversed range shows as zero duration.
			if (duration < 0)
			{
				duration = 0;
			}
			SetControlText(timeLabel, string.Format((string)GetLocalizedString(Language, ResourceStrings.StringTable.GetString(80430)), Common.FormatTime(duration / 1000)));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void TransferToAndroid(AndroidDevice device)
		{
			isConverting = true;
			SetBusyStatus(true, string.Format((string)GetLocalizedString(Language, ResourceStrings.StringTable.GetString(80498)), 0));
			string extension;
			if (_outputFormat == RingtoneOutputFormat.M4r)
			{
				extension = ResourceStrings.StringTable.GetString(80592);
			}
			else
			{
				extension = ResourceStrings.StringTable.GetString(80580);
			}
			string ringtonePath = (string)ConcatThreeStrings(Folder.M4rFolder, ReplaceIllegalFileChars(sourceName), extension);
			try
			{
				// Any earlier ringtone with the same name is removed so the existence check after
				// export only succeeds for a file written by this export; a failed delete ends
				// the transfer.
				if (File.Exists(ringtonePath))
				{
					File.Delete(ringtonePath);
				}
			}
			catch (Exception)
			{
				isConverting = false;
				return;
			}
			ExportRingtone(ringtonePath);
			if (File.Exists(ringtonePath))
			{
				List<string> files = new List<string>();
				files.Add(ringtonePath);
				SetBusyStatus(true, Language.GetString(ResourceStrings.StringTable.GetString(80604)));
				if (device != null)
				{
					SetPanelEnabled(false);
					// The transfer runs on the background worker and the panel stays disabled
					// until that work re-enables it.
					conversionWorker.RunWorkerAsync(ringtonePath);
					if (isDeviceAvailable)
					{
						SetStatusText(GetRedColor(), Language.GetString(ResourceStrings.StringTable.GetString(80792)));
						SetControlsEnabled(false);
					}
					else
					{
						SetBusyStatus(false, Language.GetString(ResourceStrings.StringTable.GetString(80718)));
					}
				}
				ClearStringList(files);
			}
			isConverting = false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void NoOpHandler(string path)
		{
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnSyncBegin(object sender, EventArgs e)
		{
			SetPanelEnabled(false);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnSyncEnd(object sender, EventArgs e)
		{
			SetPanelEnabled(true);
			// Handlers are detached once sync ends so a later sync does not fire them on this form
			// again. The iPod library stays out of the build (README; RingMakerForm.Helpers.cs).
#if SHAREPODLIB
			ipod.SyncBegin -= new EventHandler(OnSyncBegin);
			ipod.SyncEnd -= new EventHandler(OnSyncEnd);
#endif
		}
	}
}
