/*
 * Holds the editing and transfer actions of a ringtone form for Android phones. TrimMusic turns
 * the cut range of the current music fragment into the whole fragment: it pushes a snapshot onto
 * undoStack, rebases the times to zero, cuts the waveform curve with SliceCurvePoints and redraws
 * through SyncRingPanel. A background worker copies a file to the phone. It reports progress
 * through OnDataTransferred, which marshals onto the UI thread before writing the status label,
 * and the completion handler re-enables the edit panel. The static members at the end each cast an
 * object argument to a control or tbButton and set one property, or return one value.
 */
namespace quameVik.AppUnion
{
    using quameVik.Android;
    using quameVik.Components;
    using quameVik.CoreFoundation;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.IO;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;

    public partial class RingMakerFormAndroid : tbBaseGuiForm
    {
        /// <summary>
        /// Enables or disables the edit panel from any thread. Off the UI thread it calls itself
        /// again through Invoke, which blocks until the UI thread has run it, so the property is
        /// only written on the thread that owns the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetPanelEnabled(bool a)
        {
            if (base.InvokeRequired)
            {
                Delegate delegate2 = new FlagSetHandler(this.SetPanelEnabled);
                object[] args = new object[] { a };
                base.Invoke(delegate2, args);
            }
            else
            {
                this.editPanel.Enabled = a;
            }
        }

        /// <summary>
        /// Progress callback for the copy to the phone, marshalled to the UI thread the same way as
        /// SetPanelEnabled. The outer empty catch swallows any failure, including one from Invoke,
        /// so a progress update never throws back into the copying code.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnDataTransferred(DataTransferEventArgs a)
        {
            try
            {
                if (base.InvokeRequired)
                {
                    Delegate delegate2 = new DataTransferEventHandler(this.OnDataTransferred);
                    object[] args = new object[] { a };
                    base.Invoke(delegate2, args);
                }
                else
                {
                    try
                    {
                        // Fills the localized format with the file's path on the PC, the amount
                        // transferred so far and the total file size. A failure while formatting
                        // is only logged, and the transfer goes on.
                        this.SetStatusText(this.statusColor, string.Format(this.Language.GetString(ResourceStrings.StringTable.GetString(80866)), GetFileOnPc(a), FormatFileSizeText(GetTransSize(a)), Utility.FormatFileSize(GetFileSize(a))));
                    }
                    catch (Exception exception)
                    {
                        LogExceptionMessage(exception.ToString());
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Makes the current cut range the whole fragment, and keeps a copy of the old state for
        /// undo.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void TrimMusic()
        {
            // Cut ranges shorter than 3000 time units are rejected with red status text, and the
            // fragment is left unchanged.
            if ((this.currentFragment.CutEndTime - this.currentFragment.CutStartTime) < 3000)
            {
                this.SetStatusText(Color.Red, this.Language.GetString(ResourceStrings.StringTable.GetString(80926)));
                return;
            }
            // Clears any earlier red warning before the length check below.
            this.SetStatusText(this.statusColor, "");
            // A cut that already spans the full length leaves nothing to trim, so nothing is
            // pushed onto the undo stack.
            if ((this.currentFragment.CutEndTime - this.currentFragment.CutStartTime) == this.currentFragment.MusicLength)
            {
                return;
            }
            MusicFragment item = new MusicFragment();
            int num;
            item.MusicLength = this.currentFragment.MusicLength;
            item.StartTime = this.currentFragment.StartTime;
            item.EndTime = this.currentFragment.EndTime;
            item.CutStartTime = this.currentFragment.CutStartTime;
            item.CutEndTime = this.currentFragment.CutEndTime;
            item.CurvePoints = this.currentFragment.CurvePoints;
            SetMusicPlayStartTime(item, GetMusicFragmentPlayStartTime(this.currentFragment));
            this.undoStack.Push(item);
            // Example: MusicLength 60000 with a cut from 10000 to 25000 gives num 15000. The
            // fragment then has length 15000, and both its play range and its cut range run from 0
            // to 15000.
            num = item.CutEndTime - item.CutStartTime;
            this.currentFragment.MusicLength = num;
            this.currentFragment.StartTime = 0;
            this.currentFragment.EndTime = num;
            this.currentFragment.CutStartTime = 0;
            this.currentFragment.CutEndTime = num;
            // The slice must use the snapshot's cut bounds and length, because the currentFragment
            // fields were already overwritten above. GetCurvePoints still returns the old array
            // here, because CurvePoints is only replaced by this assignment.
            this.currentFragment.CurvePoints = this.SliceCurvePoints((PointF[]) GetCurvePoints(this.currentFragment), item.CutStartTime, item.CutEndTime, item.MusicLength);
            // The play start offset adds up across trims: the old play start plus the old cut
            // start. With the numbers above, 0 + 10000 = 10000. A second trim cutting from 2000
            // would then give 12000.
            SetMusicPlayStartTime(this.currentFragment, GetMusicFragmentPlayStartTime(item) + GetCutStartTime(item));
            this.SyncRingPanel();
        }

        /// <summary>
        /// Maps the time range b..e, within a total length f, onto array indexes in proportion.
        /// Example: 600 points with b 10000, e 25000 and f 60000 gives start 100 and end 250, so
        /// 150 points are returned. X is shifted so the first point sits at 0, and Y is kept.
        /// Returns null when the input is empty or the range maps to no points.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private PointF[] SliceCurvePoints(PointF[] a, int b, int e, int f)
        {
            int length = a.Length;
            int start = (int) ((((float) length) * ((float) b)) / f);
            int end = (int) ((((float) length) * ((float) e)) / f);
            if ((a.Length <= 0) || ((end - start) <= 0))
            {
                return null;
            }
            PointF[] tfArray = new PointF[end - start];
            for (int num = start; num < end; num++)
            {
                tfArray[num - start].X = a[num].X - a[start].X;
                tfArray[num - start].Y = a[num].Y;
            }
            return tfArray;
        }

        /// <summary>
        /// Copies the fragment's length, cut bounds and curve into the ring panel and puts the play
        /// cursor at the cut start. It then repaints the panel and refreshes the time entry boxes
        /// from the panel's new values.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SyncRingPanel()
        {
            this.ringPanel.MusicLength = this.currentFragment.MusicLength;
            this.ringPanel.EndTime = this.currentFragment.CutEndTime;
            this.ringPanel.StartTime = this.currentFragment.CutStartTime;
            this.ringPanel.CurvePoints = this.currentFragment.CurvePoints;
            this.ringPanel.ndCurrentPlayTime = this.currentFragment.CutStartTime;
            this.ringPanel.Invalidate();
            this.UpdateTimeBoxes(this.ringPanel.StartTime, GetRingPanelEndTime(this.ringPanel));
        }

        /// <summary>
        /// The undo button is enabled only while undoStack holds at least one snapshot.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateUndoButton()
        {
            if (this.undoStack.Count > 0)
            {
                this.undoButton.Enabled = true;
            }
            else
            {
                this.undoButton.Enabled = false;
            }
        }

        /// <summary>
        /// A true value of a means busy. The controls are disabled through SetControlsEnabled, and
        /// b is shown in the normal status color.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetBusyStatus(bool a, string b)
        {
            this.SetControlsEnabled(a);
            this.SetStatusText(this.statusColor, b);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetStatusText(Color a, string b)
        {
            this.statusLabel.ForeColor = a;
            this.statusLabel.Text = b;
        }

        /// <summary>
        /// The parameter is a busy flag, so every button gets its inverse.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetControlsEnabled(bool a)
        {
            this.transferButton.Enabled = !a;
            this.cancelButton.Enabled = !a;
            this.syncButton.Enabled = !a;
            this.browseButton.Enabled = !a;
            // This overrides the assignment to syncButton above. Sync ends up enabled only when
            // the form is not busy and phoneDevice is not null.
            if ((this.phoneDevice != null) && !a)
            {
                this.syncButton.Enabled = true;
            }
            else
            {
                this.syncButton.Enabled = false;
            }
        }

        /// <summary>
        /// Only the three start boxes and the end boxes are checked. Focus is moved only within the
        /// start group or within the end group. The checks are separate ifs, so a later check sees
        /// focus already moved by an earlier one.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void FocusInvalidInput()
        {
            if (this.startMinuteBox.Focused)
            {
                this.startSecondBox.Focus();
            }
            if (this.startSecondBox.Focused)
            {
                this.startMinuteBox.Focus();
            }
            if (this.startHundredthBox.Focused)
            {
                this.startSecondBox.Focus();
            }
            if (this.endMinuteBox.Focused)
            {
                this.endMinutes.Focus();
            }
            if (this.endMinutes.Focused)
            {
                this.endMinuteBox.Focus();
            }
            if (this.endHundredthBox.Focused)
            {
                this.endMinutes.Focus();
            }
        }

        /// <summary>
        /// DoWork handler that runs on the worker thread, with the PC path as its argument. The
        /// destination is the device's SD path, a fixed folder string and the file's name. Progress
        /// arrives through OnDataTransferred, which is why that method marshals to the UI thread.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void TransferTrackWork(object a, DoWorkEventArgs b)
        {
            Track track = null;
            string pathOnComputer = (string) b.Argument;
            string pathOnAndroid = this.androidDevice.SDPath + ResourceStrings.StringTable.GetString(81000) + Path.GetFileName(pathOnComputer);
            // Only a successful copy creates a Track. On failure nothing is added to androidMusic.
            if (CopyToPhoneFile(this.androidDevice, pathOnComputer, pathOnAndroid, new DataTransferEventHandler(this.OnDataTransferred)))
            {
                track = Track.FromLocalFile(pathOnComputer);
                track.FullpathOnDevice = pathOnAndroid;
                track.FullpathOnPc = pathOnComputer;
                track.IsMusic = true;
                // The track is marked both as music and as a ringtone before it is added to the
                // device library.
                SetIsRingtone(track, true);
                this.androidMusic.AddTrack(track);
            }
        }

        /// <summary>
        /// Runs after the worker ends, whether or not the copy succeeded, and always shows the
        /// completion text. SetStatusText writes the label directly, so this relies on
        /// BackgroundWorker raising the completion event on the UI thread that started it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnTransferCompleted(object a, RunWorkerCompletedEventArgs b)
        {
            this.SetPanelEnabled(true);
            this.SetStatusText(this.statusColor, this.Language.GetString(ResourceStrings.StringTable.GetString(81030)));
        }

        /// <summary>
        /// Each of these static helpers casts its object argument and forwards one call. A wrong
        /// argument type throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void DisposeForm(object a, bool b)
        {
            ((RingMakerFormAndroid) a).Dispose(b);
        }

        /// <summary>
        /// Begins batch initialization on any component that supports ISupportInitialize.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void BeginInitialize(object a)
        {
            ((ISupportInitialize) a).BeginInit();
        }

        /// <summary>
        /// Suspends layout until a matching ResumeLayout call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SuspendControlLayout(object a)
        {
            ((Control) a).SuspendLayout();
        }

        /// <summary>
        /// Same body as SuspendControlLayout.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SuspendPanelLayout(object a)
        {
            ((Control) a).SuspendLayout();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlPadding(object a, Padding b)
        {
            ((Control) a).Padding = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonSelectable(object a, bool b)
        {
            ((tbButton) a).Selectable = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSize(object a, bool b)
        {
            ((tbButton) a).tbAutoSize = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSizeEx(object a, bool b)
        {
            ((tbButton) a).tbAutoSizeEx = b;
        }

        /// <summary>
        /// Returns the white button image from the project resources.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Image GetWhiteButtonImage()
        {
            return Properties.Resources.u_btn_4_white;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonImageState(object a, ImageState b)
        {
            ((tbButton) a).tbBackgroundImageState = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconAlign(object a, ContentAlignment b)
        {
            ((tbButton) a).tbIconImageAlign = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMore(object a, bool b)
        {
            ((tbButton) a).tbIconMore = b;
        }

        /// <summary>
        /// The object argument must be an Image or null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseDown(object a, object b)
        {
            ((tbButton) a).tbIconMouseDown = (Image) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconPlaceText(object a, int b)
        {
            ((tbButton) a).tbIconPlaceText = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconReadOnly(object a, object b)
        {
            ((tbButton) a).tbIconReadOnly = (Image) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonImageMouseHover(object a, object b)
        {
            ((tbButton) a).tbImageMouseHover = (Image) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonReadOnlyText(object a, bool b)
        {
            ((tbButton) a).tbReadOnlyText = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShowNew(object a, bool b)
        {
            ((tbButton) a).tbShowNew = b;
        }

        /// <summary>
        /// The object argument must be a string or null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonSplit(object a, object b)
        {
            ((tbButton) a).tbSplit = (string) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonText(object a, object b)
        {
            ((tbButton) a).tbText = (string) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColor(object a, Color b)
        {
            ((tbButton) a).tbTextColor = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColorHover(object a, Color b)
        {
            ((tbButton) a).tbTextColorHover = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextMouseDownPlace(object a, int b)
        {
            ((tbButton) a).tbTextMouseDownPlace = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTip(object a, object b)
        {
            ((tbButton) a).tbToolTip = (string) b;
        }

        /// <summary>
        /// Color.FromArgb with three arguments gives an opaque color. Each component must be
        /// between 0 and 255, or ArgumentException is thrown.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color MakeColor(int a, int b, int e)
        {
            return Color.FromArgb(a, b, e);
        }

        /// <summary>
        /// Adds the handler instead of replacing it, so adding the same handler twice makes it run
        /// twice per click.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddClickHandler(object a, object b)
        {
            ((Control) a).Click += (EventHandler) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetTransparentColor()
        {
            // The transparent color only shows the parent's background where the control supports
            // a transparent back color.
            return Color.Transparent;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlBackColor(object a, Color b)
        {
            ((Control) a).BackColor = b;
        }

        /// <summary>
        /// The object argument must be a string or null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlName2(object a, object b)
        {
            ((Control) a).Name = (string) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTabIndex(object a, int b)
        {
            ((Control) a).TabIndex = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAdriftIconWhenHover(object a, bool b)
        {
            ((tbButton) a).tbAdriftIconWhenHover = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconHoldPlace(object a, bool b)
        {
            ((tbButton) a).tbIconHoldPlace = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseHover(object a, object b)
        {
            ((tbButton) a).tbIconMouseHover = (Image) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonImageMouseDown(object a, object b)
        {
            ((tbButton) a).tbImageMouseDown = (Image) b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonReadOnly(object a, bool b)
        {
            ((tbButton) a).tbReadOnly = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadow(object a, bool b)
        {
            ((tbButton) a).tbShadow = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColorDisable(object a, Color b)
        {
            ((tbButton) a).tbTextColorDisable = b;
        }

        /// <summary>
        /// Anchor settings decide which edges stay at a fixed distance when the parent is resized.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlAnchor(object a, AnchorStyles b)
        {
            ((Control) a).Anchor = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonEnabled(object a, bool b)
        {
            ((tbButton) a).Enabled = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBadgeOffset(object a, Point b)
        {
            ((tbButton) a).tbBadgeNumberOffset = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonEndEllipsis(object a, bool b)
        {
            ((tbButton) a).tbEndEllipsis = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowColor(object a, Color b)
        {
            ((tbButton) a).tbShadowColor = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowOffset(object a, Point b)
        {
            ((tbButton) a).tbShadowOffset = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColorDown(object a, Color b)
        {
            ((tbButton) a).tbTextColorDown = b;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipColor(object a, Color b)
        {
            ((tbButton) a).tbToolTipColor = b;
        }

        /// <summary>
        /// The object argument must be a Font or null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipFont(object a, object b)
        {
            ((tbButton) a).tbToolTipFont = (Font) b;
        }
    }
}
