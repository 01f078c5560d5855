/*
 * Event handlers for a ringtone-cutting form. They keep a start/end selection on a waveform panel
 * in step with minute, second and hundredth numeric controls, and they drive playback, undo,
 * save-as and sending to a device. SetSelection is the one place a selection is applied: the
 * time-control handlers and playback both feed it, and it writes back to the panel, the controls
 * and the current fragment. The isEndAdjusting flag is raised while SetSelection writes the
 * controls, so the handlers that those writes fire return at once. OnConvertClicked works on
 * temporary copies and keeps the user's paths in fields between calls, so its branches depend on
 * what an earlier call left behind.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.IO;
using System.Windows.Forms;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Device;

namespace quameVik.AppUnion
{
	public partial class RingMakerForm : tbBaseGuiForm
	{
		private void OnPlaybackStarted(object sender, EventArgs e)
		{
			this.PrepareAction();
			// The end of the selection is moved to the current play position, measured from the
			// fragment's music start, and the start is kept.
			this.SetSelection(this.WavePanel.StartTime, this.PlayStartPosition - this.CurrentFragment.MusicPalyStartTime);
			this.PlaybackTimer.Stop();
			this.TogglePlayback();
		}

		private void OnStartTimeUpdated(object sender, EventArgs e)
		{
			// SetSelection raises this flag while it updates the controls, so a change it causes
			// itself returns here instead of calling SetSelection again.
			if (this.isEndAdjusting)
			{
				return;
			}
			// Milliseconds are minutes*60 plus seconds, cast to int, times 1000, plus hundredths
			// times 10; for example 1 min, 5 s and 25 hundredths give 65*1000 + 250 = 65250.
			int startTime = ((int)(this.StartMinuteUpDown.Value * 60M + this.StartSecondUpDown.Value)) * 1000 + (int)(this.StartHundredthUpDown.Value) * 10;
			this.SetSelection(startTime, this.WavePanel.EndTime);
		}

		private void OnStartTimeEdited(object sender, EventArgs e)
		{
			if (this.isEndAdjusting)
			{
				return;
			}
			int startTime = ((int)(this.StartMinuteUpDown.Value * 60M + this.StartSecondUpDown.Value)) * 1000 + (int)(this.StartHundredthUpDown.Value) * 10;
			this.SetSelection(startTime, this.WavePanel.EndTime);
		}

		private void OnStartTimeChanged(object sender, EventArgs e)
		{
			if (this.isEndAdjusting)
			{
				return;
			}
			int startTime = ((int)(this.StartMinuteUpDown.Value * 60M + this.StartSecondUpDown.Value)) * 1000 + (int)(this.StartHundredthUpDown.Value) * 10;
			this.SetSelection(startTime, this.WavePanel.EndTime);
		}

		private void OnEndTimeChanged(object sender, EventArgs e)
		{
			if (this.isEndAdjusting)
			{
				return;
			}
			// The same conversion as for the start, done on the end controls; the panel's current
			// start is kept.
			int endTime = ((int)(this.EndMinuteUpDown.Value * 60M + this.EndSecondUpDown.Value)) * 1000 + (int)(this.EndHundredthUpDown.Value) * 10;
			this.SetSelection(this.WavePanel.StartTime, endTime);
		}

		private void OnEndTimeEdited(object sender, EventArgs e)
		{
			if (this.isEndAdjusting)
			{
				return;
			}
			int endTime = ((int)(this.EndMinuteUpDown.Value * 60M + this.EndSecondUpDown.Value)) * 1000 + (int)(this.EndHundredthUpDown.Value) * 10;
			this.SetSelection(this.WavePanel.StartTime, endTime);
		}

		private void OnEndTimeUpdated(object sender, EventArgs e)
		{
			if (this.isEndAdjusting)
			{
				return;
			}
			int endTime = ((int)(this.EndMinuteUpDown.Value * 60M + this.EndSecondUpDown.Value)) * 1000 + (int)(this.EndHundredthUpDown.Value) * 10;
			this.SetSelection(this.WavePanel.StartTime, endTime);
		}

		private void OnResetRequested(object sender, EventArgs e)
		{
			this.Close();
		}

		private void OnSaveAsClicked(object sender, EventArgs e)
		{
			if (!ResourceStrings.StringTable.IsEnabled((ushort)280))
			{
				return;
			}
			this.PrepareAction();
			string text = "";
			if (this._outputFormat == RingtoneOutputFormat.M4r)
			{
				text = string.Format(ResourceStrings.StringTable.GetString((ushort)62790), ResourceStrings.StringTable.GetString((ushort)62820));
			}
			else
			{
				text = string.Format(ResourceStrings.StringTable.GetString((ushort)62830), ResourceStrings.StringTable.GetString((ushort)62860));
			}
			SaveFileDialog saveFileDialog = new SaveFileDialog();
			saveFileDialog.Filter = text;
			saveFileDialog.InitialDirectory = (string)GetRingtoneFolder();
			// The suggested name is the track title after ReplaceIllegalNameChars, and the folder
			// comes from GetRingtoneFolder.
			saveFileDialog.FileName = (string)ReplaceIllegalNameChars(this.TrackTitle);
			if (saveFileDialog.ShowDialog() == DialogResult.OK)
			{
				// A tip is shown at 0 before the export begins.
				this.BaseTips(true, string.Format(this.Language.GetString(ResourceStrings.StringTable.GetString((ushort)62870)), 0));
				this.ExportRingtone(saveFileDialog.FileName);
			}
		}

		private void TransferToDevice(object sender, EventArgs e)
		{
			this.PrepareAction();
			if (this.device != null)
			{
				this.SetAsRingToIPhone(this.device);
			}
		}

		private void OnIdleTick(object sender, EventArgs e)
		{
		}

		private void SetSelection(int startTime, int endTime)
		{
			if (!ResourceStrings.StringTable.IsEnabled((ushort)284))
			{
				return;
			}
			// Both times are clamped to 0..MusicLength, so with a length of 30000, an end of 42000
			// becomes 30000 and a start of -500 becomes 0.
			if (endTime > this.WavePanel.MusicLength)
			{
				endTime = this.WavePanel.MusicLength;
			}
			if (startTime > this.WavePanel.MusicLength)
			{
				startTime = this.WavePanel.MusicLength;
			}
			if (endTime < 0)
			{
				endTime = 0;
			}
			if (startTime < 0)
			{
				startTime = 0;
			}
			this.isEndAdjusting = true;
			this.WavePanel.StartTime = startTime;
			this.WavePanel.EndTime = endTime;
			// If the start is past the end, only the panel's start collapses onto the end; for
			// example 9000 and 5000 give a panel range of 5000..5000.
			if (startTime > endTime)
			{
				this.WavePanel.StartTime = endTime;
			}
			this.UpdateStartTimeControls(startTime);
			this.UpdateEndTimeControls(endTime);
			this.isEndAdjusting = false;
			this.CurrentFragment.CutStartTime = startTime;
			SetCutEndTime(this.CurrentFragment, endTime);
			if (IsPlaying(this.WavePanel))
			{
				// While playing, PlayOffset is the milliseconds left from the play position to the
				// new cut end, so moving the end updates where playback stops.
				this.PlayOffset = GetCutEndTime(this.CurrentFragment) - (this.PlayStartPosition - this.CurrentFragment.MusicPalyStartTime);
			}
		}

		private void SeekPlayback(int position)
		{
			// The position is relative to the fragment, and PlayStartPosition is absolute; for
			// example 4500 with a music start of 10000 gives 14500, and the player gets 14500/1000
			// = 14 whole seconds.
			this.PlayStartPosition = position + this.CurrentFragment.MusicPalyStartTime;
			this.PlayOffset = GetCutEndTime(this.CurrentFragment) - (this.PlayStartPosition - this.CurrentFragment.MusicPalyStartTime);
			this.MediaPlayer.CurrentPosition = this.PlayStartPosition / 1000;
		}

		private void OnTogglePlayback(object sender, EventArgs e)
		{
			this.PrepareAction();
			this.PlayOrPause();
			this.UpdatePlayButtons();
		}

		private void OnUndoClicked(object sender, EventArgs e)
		{
			this.PrepareAction();
			// The history is a stack, so undo restores the most recently pushed fragment; when it
			// is empty, nothing changes.
			if (this.FragmentHistory.Count > 0)
			{
				this.CurrentFragment = this.FragmentHistory.Pop();
				this.PreviewMusicFragment();
				this.UpdatePlayButtons();
				this.SetClockLabel(this.WaveColor, "");
			}
		}

		private void OnNoOpTick(object sender, EventArgs e)
		{
		}

		private void OnConvertClicked(object sender, EventArgs e)
		{
			if (!ResourceStrings.StringTable.IsEnabled((ushort)288))
			{
				return;
			}
			this.SetControlsBusy(false, string.Empty);
			// If the output file already exists, the current conversion is finished. A temporary
			// result is moved to the path the user chose, and isConverted is true only if that
			// file now exists.
			if (File.Exists(this.ConvertTask.OutputFile))
			{
				bool moved = true;
				if (this.outputFilePath != string.Empty)
				{
					try
					{
						File.Move(this.ConvertTask.OutputFile, this.outputFilePath);
					}
					catch
					{
						// The output stays in the temporary file, so the failure tip is shown.
						moved = false;
					}
					// The user's paths go back on the task, and the stored copies are emptied for
					// the next run.
					this.ConvertTask.InputFile = this.inputFilePath;
					this.ConvertTask.OutputFile = this.outputFilePath;
					this.inputFilePath = string.Empty;
					this.outputFilePath = string.Empty;
				}
				this.isConverted = moved && File.Exists(this.ConvertTask.OutputFile);
				this.BaseTips(this.isConverted, this.Language.GetString(ResourceStrings.StringTable.GetString((ushort)62952)));
				return;
			}
			// A call made while a conversion is still marked as running ends it as a failure and
			// puts the user's paths back on the task.
			if (this.IsConverting)
			{
				if (this.inputFilePath != string.Empty)
				{
					this.ConvertTask.InputFile = this.inputFilePath;
					this.ConvertTask.OutputFile = this.outputFilePath;
				}
				this.BaseTips(false, this.Language.GetString(ResourceStrings.StringTable.GetString((ushort)63042)));
				this.inputFilePath = string.Empty;
				this.outputFilePath = string.Empty;
				return;
			}
			try
			{
				// The user's paths are stored before the task is pointed at temporary copies. A
				// later call that finds the output moves it back to outputFilePath.
				this.inputFilePath = this.ConvertTask.InputFile;
				this.outputFilePath = this.ConvertTask.OutputFile;
				this.IsConverting = true;
				string tempInputFile = string.Format(ResourceStrings.StringTable.GetString((ushort)63132), Folder.TempFolder, ResourceStrings.StringTable.GetString((ushort)63154), this.GetExtension(this.ConvertTask.InputFile));
				string tempOutputFile = string.Format(ResourceStrings.StringTable.GetString((ushort)63172), Path.GetDirectoryName(this.ConvertTask.OutputFile) + ResourceStrings.StringTable.GetString((ushort)63194), ResourceStrings.StringTable.GetString((ushort)63200), this.GetExtension(this.ConvertTask.OutputFile));
				// Old temporary files are deleted first so the copy below does not fail because
				// its target already exists.
				File.Delete(tempInputFile);
				File.Delete(tempOutputFile);
				File.Copy(this.ConvertTask.InputFile, tempInputFile);
				this.ConvertTask.InputFile = tempInputFile;
				this.ConvertTask.OutputFile = tempOutputFile;
				this.ConvertTask.CreateRingtone();
			}
			catch
			{
				// A failed retry ends like an interrupted one: the user's paths go back on the
				// task, the stored copies are emptied and the failure is shown.
				this.IsConverting = false;
				this.ConvertTask.InputFile = this.inputFilePath;
				this.ConvertTask.OutputFile = this.outputFilePath;
				this.inputFilePath = string.Empty;
				this.outputFilePath = string.Empty;
				this.BaseTips(false, this.Language.GetString(ResourceStrings.StringTable.GetString((ushort)63042)));
			}
		}

		private void OnConvertProgress(object sender, ConvertProgressArgs e)
		{
			int progress = e.ProgressValue;
			// Values above 100 are capped. A negative value shows a fixed string instead of a
			// number; that check uses the raw value, not the capped one.
			if (progress > 100)
			{
				progress = 100;
			}
			string format = progress.ToString();
			if (e.ProgressValue < 0)
			{
				format = ResourceStrings.StringTable.GetString((ushort)63218);
			}
			this.BaseTips(true, string.Format(this.Language.GetString(ResourceStrings.StringTable.GetString((ushort)63224)), format));
		}

		private void OnPreviewClicked(object sender, EventArgs e)
		{
			this.StartPlayRing();
		}

		private void ArrangeButtons(object sender, EventArgs e)
		{
			// The browse button sits 10 pixels left of the convert button and the trim button 10
			// pixels left of that, all aligned to the convert button's top.
			this.browseButton.Location = new Point(this.convertButton.Left - this.browseButton.Width - 10, this.convertButton.Top);
			this.TrimButton.Location = new Point(this.browseButton.Left - this.TrimButton.Width - 10, this.convertButton.Top);
		}
	}
}
