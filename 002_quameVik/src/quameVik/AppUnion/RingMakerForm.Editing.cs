/*
 * Loads an audio file into the ringtone editor, reads its title and length in milliseconds, resets
 * the wave panel and current fragment to span the whole track, then builds the waveform curve on a
 * background thread. Playback of the cut goes through a user playlist named after the form. Export
 * passes the cut to the convert task in seconds, creates the ringtone and imports the result into
 * the music database. Methods that can be reached off the UI thread marshal back with Invoke
 * first. The shown code sets ConvertTask and CurrentFragment only in LoadMusicFile, and the other
 * methods read both.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Text;
using System.Threading;
using System.Windows.Forms;

using quameVik.Components;
using quameVik.CoreFoundation;

using Taglib = quameVik.Taglib;

namespace quameVik.AppUnion
{
	public partial class RingMakerForm : tbBaseGuiForm
	{
		#region class function

		/// <summary>
		/// A missing path returns before anything changes. If the length read is zero or less, the
		/// method stops after wiring ConvertTask, so the fragment, history, selection and waveform
		/// are left as they were.
		/// </summary>
		public void LoadMusicFile(string strFilePath)
		{
			if (!File.Exists(strFilePath))
				return;

			WavePanel.Font = StatusLabel.Font;

			// The extension is lowercased before the comparison, so a file ending in upper case
			// takes the same branch.
			string extension = Path.GetExtension(strFilePath).ToLower();
			if (extension == ResourceStrings.StringTable.GetString(63306))
			{
				Mp3Info mp3Info = new Mp3Info(strFilePath);
				if (mp3Info.Artist.Length > 0)
					TrackTitle = string.Format(ResourceStrings.StringTable.GetString(63318), mp3Info.Artist, mp3Info.Title);
				else
					TrackTitle = mp3Info.Title;
				// Mp3Info gives seconds, which become whole milliseconds: 183.2507 becomes 183250,
				// with the fraction truncated by the cast.
				MusicDuration = (int)(mp3Info.Duration * 1000d);
			}
			else
			{
				// The file name stays the title only if Create or the tag read throws. Any
				// exception is swallowed, so MusicDuration then keeps its previous value.
				TrackTitle = Path.GetFileNameWithoutExtension(strFilePath);
				try
				{
					Taglib.File tagFile = Taglib.File.Create(strFilePath);
					TrackTitle = tagFile.OwnerTag.Title;
					TimeSpan duration = GetAudioDuration(tagFile.Properties);
					MusicDuration = (int)duration.TotalMilliseconds;
				}
				catch
				{
				}
			}

			ProgressPanel.Visible = false;
			this.Text = string.Format(ResourceStrings.StringTable.GetString(63340),
				GetLocalizedString(Language, ResourceStrings.StringTable.GetString(63362)), TrackTitle);
			// Titles longer than 80 characters are shortened to 80 through FormatCommonString.
			if (this.Text.Length > 80)
				this.Text = (string)FormatCommonString(this.Text, 80, true);

			SetControlsBusy(false, string.Empty);

			// The task is created once and reused. Each handler is removed before it is added, so
			// it stays attached exactly once.
			if (ConvertTask == null)
			{
				ConvertTask = new MediaMasterTask(ResourceStrings.StringTable.GetString(63418));
				ConvertTask.ConvertBegin -= new EventHandler<ConvertProgressArgs>(OnNoOpTick);
				ConvertTask.ConvertBegin += new EventHandler<ConvertProgressArgs>(OnNoOpTick);
				ConvertTask.ConvertEnd -= new EventHandler<ConvertProgressArgs>(OnConvertClicked);
				ConvertTask.ConvertEnd += new EventHandler<ConvertProgressArgs>(OnConvertClicked);
				ConvertTask.ConvertProgress -= new EventHandler<ConvertProgressArgs>(OnConvertProgress);
				ConvertTask.ConvertProgress += new EventHandler<ConvertProgressArgs>(OnConvertProgress);
			}
			ConvertTask.InputFile = strFilePath;

			if (File.Exists(strFilePath))
			{
				if (MusicDuration <= 0)
					return;

				// For a 200000 ms track this sets the panel to 0..200000 and the cut to 0..200000
				// with no play offset, and clears FragmentHistory.
				SetMusicLength(WavePanel, MusicDuration);
				WavePanel.EndTime = MusicDuration;
				WavePanel.StartTime = 0;

				CurrentFragment = new MusicFragment();
				CurrentFragment.MusicLength = MusicDuration;
				SetFragmentStartTime(CurrentFragment, 0);
				SetFragmentEndTime(CurrentFragment, MusicDuration);
				CurrentFragment.CutStartTime = 0;
				CurrentFragment.CutEndTime = MusicDuration;
				CurrentFragment.MusicPalyStartTime = 0;

				FragmentHistory.Clear();
			}

			CreateButton.Enabled = false;
			BrowseButton.Enabled = false;

			// Failures while checking the player state, such as no playlist yet, are swallowed.
			try
			{
				// Playback is stopped only when this form's playlist is the current one and the
				// panel reports playing. TogglePlayback takes its stop branch in that state.
				if ((string)GetPlaylistName(MediaPlayer.CurrentUserPlaylist) == this.Name &&
					WavePanel.ndIsPlay)
				{
					TogglePlayback();
					PlayButton.Text = (string)GetLocalizedString(Language, ResourceStrings.StringTable.GetString(63460));
					ConfirmButton.Enabled = false;
				}
			}
			catch
			{
			}

			// The selection is reset to the full track so the time controls match the freshly
			// reset panel.
			SetSelection(0, WavePanel.MusicLength);
			ShowStatus(WaveColor, "");

			// IsBackground keeps this worker from holding the process open on exit.
			Thread waveThread = new Thread(GenerateWaveform);
			waveThread.IsBackground = true;
			waveThread.Start();
		}

		/// <summary>
		/// Writes a temporary wave file from the current input and samples its first channel once
		/// per 0.05 s. At 44100 Hz the step is 2205 samples, so 441000 samples give 200 points.
		/// Each point has x = 0.05 × index seconds and y = sample / maxValue. CurvePoints is
		/// cleared first, so any failure leaves no curve, while the preview button is still
		/// re-enabled.
		/// </summary>
		private void GenerateWaveform()
		{
			WavePanel.LoadingWave = true;
			WavePanel.CurvePoints = null;
			SetPreviewButtonEnabled(false);

			try
			{
				PointF[] points = null;
				MediaMasterTask waveTask = new MediaMasterTask(ResourceStrings.StringTable.GetString(63486));
				waveTask.InputFile = ConvertTask.InputFile;
				waveTask.OutputFile = (string)GetTempFilePath() + ResourceStrings.StringTable.GetString(63516);
				waveTask.CreateWaves(false);

				int maxValue = 0;
				int sampleRate = 0;
				List<int[]> waveData = MediaHelper.GetWaveData(waveTask.OutputFile, ref maxValue, ref sampleRate);
				if (waveData != null && waveData.Count > 0)
				{
					int[] channel = waveData[0];
					// A sample rate of zero makes step zero, so the array size below divides by
					// zero and the catch leaves no curve.
					int step = (int)Math.Floor(0.05 / (1f / sampleRate));
					points = new PointF[channel.Length / step];
					for (int index = 0; index < points.Length; index++)
					{
						points[index] = new PointF(0.05f * index, (float)channel[index * step] / (float)maxValue);
					}
				}

				WavePanel.CurvePoints = points;
				SetCurvePoints(CurrentFragment, points);
			}
			catch
			{
			}

			WavePanel.LoadingWave = false;
			SetPreviewButtonEnabled(true);
		}

		/// <summary>
		/// The call is synchronous through Invoke. Refresh redraws the panel so the new curve or
		/// the finished loading state shows.
		/// </summary>
		private void SetPreviewButtonEnabled(bool enabled)
		{
			if (this.InvokeRequired)
			{
				this.Invoke(new StateChangedHandler(SetPreviewButtonEnabled), new object[] { enabled });
				return;
			}

			WavePanel.Refresh();
			PreviewButton.Enabled = enabled;
		}

		/// <summary>
		/// Leaving the busy state re-applies the panel's start and end as the selection before the
		/// time editors are enabled again, then recomputes the button states.
		/// </summary>
		private void SetControlsBusy(bool busy, string message)
		{
			if (this.InvokeRequired)
			{
				this.Invoke(new SetControlsBusyHandler(SetControlsBusy), new object[] { busy, message });
				return;
			}

			WavePanel.Visible = !busy;
			if (!busy)
				SetSelection(WavePanel.StartTime, WavePanel.EndTime);

			PlayButton.Enabled = !busy;
			StartSecondUpDown.Enabled = !busy;
			StartMinuteUpDown.Enabled = !busy;
			StartHundredthUpDown.Enabled = !busy;
			EndSecondUpDown.Enabled = !busy;
			EndMinuteUpDown.Enabled = !busy;
			EndHundredthUpDown.Enabled = !busy;
			TrimButton.Enabled = !busy;
			PreviewButton.Enabled = !busy;
			RefreshButtonState();
		}

		/// <summary>
		/// When the panel is playing, this stops the timer and the player, resets the play time and
		/// returns. Otherwise it empties or creates the form's playlist, queues the input file and
		/// starts from the cut start.
		/// </summary>
		private void TogglePlayback()
		{
			string state = "";
			if (PlayButton.Tag != null)
				state = PlayButton.Tag.ToString();

			if (WavePanel.ndIsPlay)
			{
				PlayButton.Tag = ResourceStrings.StringTable.GetString(63540);
				PlaybackTimer.Stop();
				WavePanel.ndIsPlay = false;
				WavePanel.ndCurrentPlayTime = 0;
				MediaPlayer.Stop();
				return;
			}

			if (MediaPlayer != null && MediaPlayer.PlayState != WMPPlayState.wmppsStopped)
				MediaPlayer.Stop();

			if (MediaPlayer.GetUserPlaylist(this.Name) == null)
				AddUserPlaylist2(MediaPlayer, this.Name);
			ClearPlaylist(MediaPlayer.GetUserPlaylist(this.Name));

			PlayButton.Tag = ResourceStrings.StringTable.GetString(63552);
			PlayStartPosition = CurrentFragment.CutStartTime + CurrentFragment.MusicPalyStartTime;
			// PlayOffset is the cut length, clamped at zero. A cut of 5000..15000 gives 10000.
			PlayOffset = CurrentFragment.CutEndTime - CurrentFragment.CutStartTime;
			if (PlayOffset < 0)
				PlayOffset = 0;

			WavePanel.ndIsPlay = true;
			WavePanel.ndCurrentPlayTime = CurrentFragment.CutStartTime;
			PlaybackTimer.Start();

			MediaPlayer.GetUserPlaylist(this.Name).Add(ConvertTask.InputFile);
			MediaPlayer.CurrentUserPlaylist = MediaPlayer.GetUserPlaylist(this.Name);
			MediaPlayer.Play();

			// While the player is still transitioning, keep pumping messages and re-seek to the
			// cut start, and seek once more when it is done. The position is given in seconds, so
			// 12500 ms becomes 12.
			while (MediaPlayer.PlayState == WMPPlayState.wmppsTransitioning)
			{
				Application.DoEvents();
				Thread.Sleep(20);
				SetPlayerPosition(MediaPlayer, PlayStartPosition / 1000);
			}
			SetPlayerPosition(MediaPlayer, PlayStartPosition / 1000);
		}

		/// <summary>
		/// The extension depends on OutputFormat and is appended when the path does not already end
		/// with it, compared in lower case. A panel range of 12000..42000 with no play offset
		/// becomes 12.0..42.0 seconds. CreateRingtone runs before IsConverting is cleared and the
		/// output is imported.
		/// </summary>
		private void ExportRingtone(string strFilePath)
		{
			if (!File.Exists(ConvertTask.InputFile))
				return;

			string outputFile = strFilePath;
			string extension = OutputFormat != RingtoneOutputFormat.M4r
				? ResourceStrings.StringTable.GetString(63564)
				: ResourceStrings.StringTable.GetString(63576);
			if (!strFilePath.ToLower().EndsWith(extension))
				outputFile = string.Format(ResourceStrings.StringTable.GetString(63588), outputFile, extension);

			double startTime = (double)WavePanel.StartTime + CurrentFragment.MusicPalyStartTime;
			double endTime = (double)WavePanel.EndTime + CurrentFragment.MusicPalyStartTime;
			ConvertTask.Info.StartTime = startTime / 1000d;
			ConvertTask.Info.EndTime = endTime / 1000d;
			ConvertTask.OutputFile = outputFile;
			ConvertTask.CreateRingtone();

			IsConverting = false;
			ImportMusicFile(outputFile);
		}

		/// <summary>
		/// The existing database entry for the path is deleted before the new one is inserted, so
		/// exporting to the same path replaces the earlier record. A blank title falls back to the
		/// file name.
		/// </summary>
		private void ImportMusicFile(string strFilePath)
		{
			if (this.InvokeRequired)
			{
				this.Invoke(new ImportMusicFileHandler(ImportMusicFile), new object[] { strFilePath });
				return;
			}

			if (!File.Exists(strFilePath))
				return;

			Utility.WaitSeconds(0.1);
			MusicInfo info = new MusicInfo(strFilePath);
			if (info != null)
			{
				if (info.Title.Trim().Length == 0)
					info.Title = Path.GetFileNameWithoutExtension(info.FilePath);
				SetMediaKind(info, Media_Kind.Ringtone);

				DeleteMusicInfo(GetMusicDatabase(), strFilePath);
				InsertMusicInfo(MusicDB.Instance(), info);

				// The file is wrapped in a one-song folder list because FirstImportMusic takes
				// folders.
				FolderInfo folder = new FolderInfo(ResourceStrings.StringTable.GetString(63604), Path.GetDirectoryName(strFilePath), MonitorState.Monitor_File);
				folder.SongList.Add(strFilePath);
				List<FolderInfo> folders = new List<FolderInfo>();
				folders.Add(folder);
				MusicManage.Instance().FirstImportMusic(folders);
			}
		}

		/// <summary>
		/// When time exceeds the music length, the controls show the music length. Otherwise they
		/// show WavePanel.StartTime rather than time. For example, 83456 ms becomes 1 minute, 23
		/// seconds and 45 hundredths.
		/// </summary>
		private void UpdateStartTimeControls(int time)
		{
			if (time > WavePanel.MusicLength)
			{
				StartMinuteUpDown.Value = (decimal)(WavePanel.MusicLength / 60000);
				StartSecondUpDown.Value = (decimal)(WavePanel.MusicLength / 1000 % 60);
				StartHundredthUpDown.Value = (decimal)(WavePanel.MusicLength / 10 % 100);
			}
			else
			{
				StartMinuteUpDown.Value = (decimal)(WavePanel.StartTime / 60000);
				StartSecondUpDown.Value = (decimal)(WavePanel.StartTime / 1000 % 60);
				StartHundredthUpDown.Value = (decimal)(WavePanel.StartTime / 10 % 100);
			}
			RefreshTimeDisplay();
		}

		/// <summary>
		/// The split mirrors the start controls: 245990 ms shows as 4 minutes, 5 seconds and 99
		/// hundredths, and a time past the track end shows the music length.
		/// </summary>
		private void UpdateEndTimeControls(int time)
		{
			if (time > WavePanel.MusicLength)
			{
				EndMinuteUpDown.Value = (decimal)(WavePanel.MusicLength / 60000);
				EndSecondUpDown.Value = (decimal)(WavePanel.MusicLength / 1000 % 60);
				EndHundredthUpDown.Value = (decimal)(WavePanel.MusicLength / 10 % 100);
			}
			else
			{
				EndMinuteUpDown.Value = (decimal)(WavePanel.EndTime / 60000);
				EndSecondUpDown.Value = (decimal)(WavePanel.EndTime / 1000 % 60);
				EndHundredthUpDown.Value = (decimal)(WavePanel.EndTime / 10 % 100);
			}
			RefreshTimeDisplay();
		}

		#endregion
	}
}
