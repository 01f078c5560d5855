using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Device;

namespace quameVik.AppUnion
{
    /// <summary>
    /// The iPhone ring-tone maker's controls and state, its constructor, and the handlers and
    /// helpers that its other files call. Times are in milliseconds; the cut and the panel count
    /// from the start of CurrentFragment, MusicPalyStartTime from the start of the file.
    /// </summary>
    public partial class RingMakerForm : tbBaseGuiForm
    {
        private IContainer components;
        private tbRingPanel WavePanel;
        private tbButton PlayButton, CloseButton, AddMusicButton, SelectMusicButton, browseButton, convertButton;
        private tbButton PreviewButton, ConfirmButton, TrimButton, CreateButton, BrowseButton;
        private PictureBox MusicPictureBox;
        private tbPanel ProgressPanel, NavigationPanel;
        private tbLabel TipLabel;
        private Label StartLabel, HintLabel, StartMinuteLabel, StartSecondLabel, StartHundredthLabel;
        private Label EndLabel, EndMinuteLabel, EndSecondLabel, EndHundredthLabel, StatusLabel;
        private NumericUpDown StartMinuteUpDown, StartSecondUpDown, StartHundredthUpDown;
        private NumericUpDown EndMinuteUpDown, EndSecondUpDown, EndHundredthUpDown;
        private tbCheckBox FadeCheckBox;
        private Panel MainPanel;
        private ContextMenuStrip MusicContextMenu;
        private Timer PlaybackTimer;

        private MediaMasterTask ConvertTask;
        private bool IsConverting;
        private bool isConverted;
        // The user's files while a conversion runs on temporary copies; empty otherwise.
        private string inputFilePath = string.Empty;
        private string outputFilePath = string.Empty;
        private RingtoneOutputFormat _outputFormat = RingtoneOutputFormat.M4r;
        private string TrackTitle;
        private int MusicDuration;
        private MusicFragment CurrentFragment = new MusicFragment();
        // The fragments before each trim, for undo.
        private readonly Stack<MusicFragment> FragmentHistory = new Stack<MusicFragment>();
        // Raised while SetSelection writes the panel and the time boxes.
        private bool isEndAdjusting;
        private readonly MediaPlayer MediaPlayer = new MediaPlayer();
        // While playing: the play position in the file, and the time from it to the cut end.
        private int PlayStartPosition;
        private int PlayOffset;
        // The colour of the status line when it tells of no fault.
        private Color WaveColor;
        private iPhoneDevice device;

        /// <summary>
        /// The ring maker for the iPhone; device is the phone that the ring tone goes to, or null.
        /// </summary>
        public RingMakerForm(iPhoneDevice device)
        {
            InitializeControls();
            this.device = device;
            WaveColor = HintLabel.ForeColor;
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

        private void OnSelectMusicClicked(object sender, EventArgs e)
        {
            StartPlayRing();
        }

        /// <summary>Asks for a music file and loads it.</summary>
        private void StartPlayRing()
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                dialog.Multiselect = false;
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    LoadMusicFile(dialog.FileName);
            }
        }

        private void OnPlayButtonClicked(object sender, EventArgs e)
        {
            PrepareAction();
            TogglePlayback();
            // The cut can be set at the play position while it plays.
            CreateButton.Enabled = BrowseButton.Enabled = WavePanel.ndIsPlay;
        }

        /// <summary>The cut starts at the play position.</summary>
        private void OnCreateClicked(object sender, EventArgs e)
        {
            PrepareAction();
            SetSelection(PlayStartPosition - CurrentFragment.MusicPalyStartTime, WavePanel.EndTime);
        }

        private void OnPlaybackTimerTick(object sender, EventArgs e)
        {
            PlayStartPosition = (int)(MediaPlayer.CurrentPosition * 1000d);
            PlayOffset = CurrentFragment.CutEndTime - (PlayStartPosition - CurrentFragment.MusicPalyStartTime);
            WavePanel.ndCurrentPlayTime = PlayStartPosition - CurrentFragment.MusicPalyStartTime;
            // Playing stops at the cut end, or where the file ends.
            if (PlayOffset <= 0 || MediaPlayer.PlayState == WMPPlayState.wmppsStopped)
            {
                TogglePlayback();
                CreateButton.Enabled = BrowseButton.Enabled = false;
            }
        }

        /// <summary>
        /// Trims the track to the cut: the cut becomes the whole fragment and the fragment before
        /// goes on the undo history. A cut shorter than 3 s is refused.
        /// </summary>
        private void PlayOrPause()
        {
            MusicFragment old = CurrentFragment;
            int length = old.CutEndTime - old.CutStartTime;
            if (length < 3000)
            {
                SetClockLabel(Color.Red, Language.GetString(ResourceStrings.StringTable.GetString(80926)));
                return;
            }
            SetClockLabel(WaveColor, "");
            if (length == old.MusicLength)
                return;
            FragmentHistory.Push(old);
            CurrentFragment = new MusicFragment();
            CurrentFragment.MusicLength = length;
            CurrentFragment.EndTime = length;
            CurrentFragment.CutEndTime = length;
            CurrentFragment.MusicPalyStartTime = old.MusicPalyStartTime + old.CutStartTime;
            if (old.CurvePoints != null)
                CurrentFragment.CurvePoints = old.CurvePoints.Where(p => p.X * 1000f >= old.CutStartTime && p.X * 1000f < old.CutEndTime)
                    .Select(p => new PointF(p.X - old.CutStartTime / 1000f, p.Y)).ToArray();
            PreviewMusicFragment();
        }

        /// <summary>Undo is there while the history holds a fragment.</summary>
        private void UpdatePlayButtons()
        {
            ConfirmButton.Enabled = FragmentHistory.Count > 0;
        }

        /// <summary>Shows CurrentFragment on the panel and in the time boxes.</summary>
        private void PreviewMusicFragment()
        {
            WavePanel.MusicLength = CurrentFragment.MusicLength;
            WavePanel.CurvePoints = CurrentFragment.CurvePoints;
            WavePanel.ndCurrentPlayTime = CurrentFragment.CutStartTime;
            SetSelection(CurrentFragment.CutStartTime, CurrentFragment.CutEndTime);
        }

        private void SetClockLabel(Color color, string text)
        {
            ShowStatus(color, text);
        }

        private void ShowStatus(Color color, string text)
        {
            HintLabel.ForeColor = color;
            HintLabel.Text = text;
        }

        /// <summary>A tip on the status line; one that tells of a fault is red.</summary>
        private void BaseTips(bool success, string text)
        {
            ShowStatus(success ? WaveColor : Color.Red, text);
        }

        /// <summary>Sending to the phone is there while saving is and a phone is given.</summary>
        private void RefreshButtonState()
        {
            browseButton.Enabled = TrimButton.Enabled && device != null;
            UpdatePlayButtons();
        }

        /// <summary>Shows the length of the cut.</summary>
        private void RefreshTimeDisplay()
        {
            StatusLabel.Text = Common.FormatTime(Math.Max(WavePanel.EndTime - WavePanel.StartTime, 0) / 1000);
        }

        /// <summary>
        /// A time typed into a box counts once the box loses focus, so before an action the focus
        /// leaves the box that has it (and comes back).
        /// </summary>
        private void PrepareAction()
        {
            if (StartMinuteUpDown.Focused)
                StartSecondUpDown.Focus();
            if (StartSecondUpDown.Focused)
                StartMinuteUpDown.Focus();
            if (StartHundredthUpDown.Focused)
                StartSecondUpDown.Focus();
            if (EndMinuteUpDown.Focused)
                EndSecondUpDown.Focus();
            if (EndSecondUpDown.Focused)
                EndMinuteUpDown.Focus();
            if (EndHundredthUpDown.Focused)
                EndSecondUpDown.Focus();
        }

        /// <summary>
        /// Saves the cut in the ring-tone folder under the track's name and copies it into the
        /// phone's ring tones.
        /// </summary>
        private void SetAsRingToIPhone(iPhoneDevice device)
        {
            string name = string.IsNullOrEmpty(TrackTitle) ? Path.GetFileNameWithoutExtension(ConvertTask.InputFile) : TrackTitle;
            BaseTips(true, string.Format(Language.GetString(ResourceStrings.StringTable.GetString((ushort)62870)), 0));
            ExportRingtone((string)GetRingtoneFolder() + (string)ReplaceIllegalNameChars(name));
            if (!File.Exists(ConvertTask.OutputFile))
                return;
            string folder = device.iPath.iTunesControlFolder + "Ringtones";
            device.CheckFolderByAFC(folder);
            BaseTips(device.CopyToPhoneByAFC(ConvertTask.OutputFile, folder + "/" + Path.GetFileName(ConvertTask.OutputFile), null),
                Language.GetString(ResourceStrings.StringTable.GetString((ushort)62952)));
        }

        private string GetExtension(string path)
        {
            return Path.GetExtension(path);
        }
    }
}
