using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;

namespace quameVik.AppUnion
{
    /// <summary>
    /// The Android ring-tone maker's controls and state, its constructor, its load entry and the
    /// handlers and helpers that its other files call. Times are in milliseconds; the cut and the
    /// panel count from the start of currentFragment, MusicPalyStartTime from the start of the file.
    /// </summary>
    public partial class RingMakerFormAndroid : tbBaseGuiForm
    {
        private IContainer components;
        private tbRingPanel ringPanel;
        private tbButton selectMusicButton, playButton, setStartButton, setEndButton, browseButton, syncButton;
        private tbButton cancelButton, transferButton, selectFileButton, undoButton, previewButton;
        private Label timeLabel, startLabel, startMinuteLabel, startSecondLabel, endLabel, endMinuteLabel;
        private Label endSecondLabel, endHundredthLabel, lblToneTime, statusLabel;
        // endMinutes holds the seconds of the end.
        private NumericUpDown startMinuteBox, startSecondBox, startHundredthBox, endMinuteBox, endMinutes, endHundredthBox;
        private System.Windows.Forms.Timer playbackTimer;
        private ContextMenuStrip contextMenu;
        private Panel editPanel;
        private tbPanel pnlMusic, pnlTipOnForm;
        private tbLabel musicNameLabel;
        private PictureBox musicIconPicture;
        private tbCheckBox fadeCheckBox;
        private BackgroundWorker conversionWorker;

        private AndroidDevice androidDevice;
        private AndroidDevice phoneDevice;
        private AndroidMusicNew androidMusic;
        private MediaMasterTask masterTask;
        private RingtoneOutputFormat _outputFormat = RingtoneOutputFormat.M4r;
        private string sourceName;
        private bool isConverting;
        private bool isSaving;
        private bool isDeviceAvailable;
        private MusicFragment currentFragment = new MusicFragment();
        // The fragments before each trim, for undo.
        private readonly Stack<MusicFragment> undoStack = new Stack<MusicFragment>();
        // Raised while UpdateTimeBoxes writes the time boxes.
        private bool isEndAdjusting;
        private readonly MediaPlayer player = new MediaPlayer();
        // While playing: the play position in the file, and the time from it to the cut end.
        private int playStartTime;
        private int cutLength;
        // The colour of the status line when it tells of no fault.
        private Color statusColor;

        /// <summary>
        /// The ring maker for an Android phone; device is the phone that the ring tone goes to, or
        /// null.
        /// </summary>
        public RingMakerFormAndroid(IApplication application, AndroidDevice device)
        {
            InitializeComponent();
            Language = application.Language;
            androidDevice = phoneDevice = device;
            if (device != null)
                androidMusic = AndroidMusicNew.Instance(device);
            statusColor = statusLabel.ForeColor;
        }

        public RingtoneOutputFormat OutputFormat
        {
            get { return _outputFormat; }
            set { _outputFormat = value; }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>Loads a music file: its length, the whole of it as the cut, and its waveform.</summary>
        public void LoadMusicFile(string filePath)
        {
            if (!File.Exists(filePath))
                return;
            Mp3Info info = new Mp3Info(filePath);
            int length = (int)(info.Duration * 1000d);
            if (length <= 0)
                return;
            if (ringPanel.ndIsPlay)
                TogglePlayback();
            sourceName = info.Title.Trim().Length > 0 ? info.Title : Path.GetFileNameWithoutExtension(filePath);
            Text = (string)FormatWithFlag(sourceName, 80, true);
            pnlMusic.Visible = false;
            if (masterTask == null)
                masterTask = new MediaMasterTask(string.Empty);
            masterTask.InputFile = filePath;
            currentFragment = new MusicFragment();
            currentFragment.MusicLength = length;
            currentFragment.EndTime = length;
            currentFragment.CutEndTime = length;
            undoStack.Clear();
            ringPanel.MusicLength = length;
            ringPanel.StartTime = 0;
            ringPanel.EndTime = length;
            SetEditingState(false, string.Empty);
            SetBusyStatus(false, string.Empty);
            setStartButton.Enabled = setEndButton.Enabled = false;
            // The waveform is read off the UI thread; as a background thread it ends with the window.
            Thread waveThread = new Thread(LoadWaveform);
            waveThread.IsBackground = true;
            waveThread.Start();
        }

        private void selectMusicButton_Click(object sender, EventArgs e)
        {
            selectFileButton_Click(sender, e);
        }

        private void selectFileButton_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                dialog.Multiselect = false;
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    LoadMusicFile(dialog.FileName);
            }
        }

        private void playButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            TogglePlayback();
            // The cut can be set at the play position while it plays.
            setStartButton.Enabled = setEndButton.Enabled = ringPanel.ndIsPlay;
        }

        /// <summary>The cut starts at the play position.</summary>
        private void setStartButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            SetCutRange(playStartTime - currentFragment.MusicPalyStartTime, ringPanel.EndTime);
        }

        /// <summary>The cut ends at the play position, and playing stops.</summary>
        private void setEndButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            SetCutRange(ringPanel.StartTime, playStartTime - currentFragment.MusicPalyStartTime);
            playbackTimer.Stop();
            TogglePlayback();
            setStartButton.Enabled = setEndButton.Enabled = false;
        }

        private void playbackTimer_Tick(object sender, EventArgs e)
        {
            playStartTime = (int)(player.CurrentPosition * 1000d);
            cutLength = currentFragment.CutEndTime - (playStartTime - currentFragment.MusicPalyStartTime);
            ringPanel.ndCurrentPlayTime = playStartTime - currentFragment.MusicPalyStartTime;
            // Playing stops at the cut end, or where the file ends.
            if (cutLength <= 0 || player.PlayState == WMPPlayState.wmppsStopped)
            {
                TogglePlayback();
                setStartButton.Enabled = setEndButton.Enabled = false;
            }
        }

        /// <summary>A click on the wave plays from there.</summary>
        private void PlayTime_Change(int position)
        {
            playStartTime = position + currentFragment.MusicPalyStartTime;
            cutLength = currentFragment.CutEndTime - position;
            player.CurrentPosition = playStartTime / 1000d;
        }

        private void Time_Change(int start, int end)
        {
            SetCutRange(start, end);
        }

        private void Count_ValueChanged(object sender, EventArgs e)
        {
            SetCutRange(BoxTime(startMinuteBox, startSecondBox, startHundredthBox), ringPanel.EndTime);
        }

        private void startSecondBox_ValueChanged(object sender, EventArgs e)
        {
            Count_ValueChanged(sender, e);
        }

        private void startHundredthBox_ValueChanged(object sender, EventArgs e)
        {
            Count_ValueChanged(sender, e);
        }

        private void endMinuteBox_ValueChanged(object sender, EventArgs e)
        {
            SetCutRange(ringPanel.StartTime, BoxTime(endMinuteBox, endMinutes, endHundredthBox));
        }

        private void endMinutes_ValueChanged(object sender, EventArgs e)
        {
            endMinuteBox_ValueChanged(sender, e);
        }

        private void ToneTime_ValueChanged(object sender, EventArgs e)
        {
            endMinuteBox_ValueChanged(sender, e);
        }

        /// <summary>The time that three boxes show, e.g. 1 min, 23 s and 45 hundredths give 83450.</summary>
        private static int BoxTime(NumericUpDown minutes, NumericUpDown seconds, NumericUpDown hundredths)
        {
            return ConvertDecimalToInt(AddDecimal(MultiplyDecimal(minutes.Value, 60M), seconds.Value)) * 1000
                + ConvertDecimalToInt(hundredths.Value) * 10;
        }

        /// <summary>
        /// Sets the cut, held within the track, on the panel, in the time boxes and in the fragment.
        /// </summary>
        private void SetCutRange(int start, int end)
        {
            if (isEndAdjusting)
                return;
            end = Math.Max(0, Math.Min(end, ringPanel.MusicLength));
            start = Math.Max(0, Math.Min(start, ringPanel.MusicLength));
            // The panel never shows a start after its end.
            ringPanel.StartTime = Math.Min(start, end);
            ringPanel.EndTime = end;
            UpdateTimeBoxes(start, end);
            currentFragment.CutStartTime = start;
            currentFragment.CutEndTime = end;
            if (ringPanel.ndIsPlay)
                cutLength = end - (playStartTime - currentFragment.MusicPalyStartTime);
        }

        /// <summary>Shows a cut in the time boxes without their handlers setting it again.</summary>
        private void UpdateTimeBoxes(int start, int end)
        {
            isEndAdjusting = true;
            UpdateStartTimeDisplay(start);
            UpdateEndTimeDisplay(end);
            isEndAdjusting = false;
        }

        /// <summary>Trims the track to the cut.</summary>
        private void previewButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            TrimMusic();
            UpdateUndoButton();
        }

        private void undoButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            if (undoStack.Count > 0)
            {
                currentFragment = undoStack.Pop();
                SyncRingPanel();
                UpdateUndoButton();
                SetStatusText(statusColor, "");
            }
        }

        /// <summary>Saves the cut where the user says.</summary>
        private void browseButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            using (SaveFileDialog dialog = new SaveFileDialog())
            {
                dialog.InitialDirectory = (string)GetDefaultFolder();
                dialog.FileName = (string)ReplaceIllegalFileChars(sourceName);
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    ExportRingtone(dialog.FileName);
            }
        }

        /// <summary>Sends the cut to the phone as a ring tone.</summary>
        private void syncButton_Click(object sender, EventArgs e)
        {
            FocusInvalidInput();
            TransferToAndroid(phoneDevice);
        }

        private void cancelButton_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>The buttons of the bottom row stand right to left from the last, 10 px apart.</summary>
        private void Button_SizeChanged(object sender, EventArgs e)
        {
            syncButton.Location = new Point(cancelButton.Left - syncButton.Width - 10, cancelButton.Top);
            browseButton.Location = new Point(syncButton.Left - browseButton.Width - 10, cancelButton.Top);
        }
    }
}
