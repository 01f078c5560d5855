using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.AppUnion;
using quameVik.CoreFoundation;
using quameVik.Device;
using Xunit;

// The ring makers as a user drives them: load a tone, choose the cut, trim, undo, save and send.
[Collection("Stand-in iPhone")]
public class RingMakerFormTests : IDisposable
{
    private readonly string folder = Path.Combine(Path.GetTempPath(), "ringmakerform-" + Guid.NewGuid().ToString("N"));

    private class Host : IApplication
    {
        public LanguageInterface Language { get; } = new LanguageInterface();
    }

    public RingMakerFormTests()
    {
        Directory.CreateDirectory(folder);
        Folder.DataFolder = Path.Combine(folder, "data");
    }

    public void Dispose()
    {
        Directory.Delete(folder, true);
    }

    [Fact]
    public void RingMakerSavesTheDraggedCutAndSendsItToTheiPhonesRingtones()
    {
        string phone = Path.Combine(folder, "iphone");
        Directory.CreateDirectory(phone);
        iPhoneDevice device = iPhoneDeviceTests.Connect(phone);
        try
        {
            using (RingMakerForm form = new RingMakerForm(device))
            {
                tbRingPanel panel = Load(form, MakeTone(), "WavePanel");
                // The start marker from 0 to 2 s, the end marker from the end to 5.5 s.
                Func<int, int> x = time => panel.Padding.Left + time * (panel.Width - panel.Padding.Horizontal) / panel.MusicLength;
                Drag(panel, x(0), x(2000));
                Drag(panel, x(panel.MusicLength), x(5500));
                // A save that fails (its folder is gone) does not take the next one with it.
                form.GetType().GetMethod("ExportRingtone", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { Path.Combine(folder, "gone", "tone") });
                Click(form, "browseButton");
            }
            Assert.InRange(Seconds(Path.Combine(phone, "iTunes_Control", "Ringtones", "tone")), 3.4, 3.6);
            Assert.InRange(Seconds(Folder.M4rFolder + "tone"), 3.4, 3.6);
        }
        finally
        {
            iPhoneDeviceTests.Unplug(device);
        }
    }

    [Fact]
    public void AndroidRingMakerSendsTheTypedCutToThePhoneAsARingtone()
    {
        string phone = Path.Combine(folder, "phone"), media = Path.Combine(phone, "data", "content", "media", "external", "audio", "media");
        Directory.CreateDirectory(Path.Combine(phone, "system"));
        File.WriteAllText(Path.Combine(phone, "system", "build.prop"), "ro.product.model=Tiny Phone\n");
        Environment.SetEnvironmentVariable("PKGINSTALLER_ADB", AndroidTests.StandInAdb());
        Environment.SetEnvironmentVariable("ADB_STANDIN_PHONE", phone);
        try
        {
            using (RingMakerFormAndroid form = new RingMakerFormAndroid(new Host(), new AndroidDevice("standin-phone")))
            {
                Load(form, MakeTone(), "ringPanel");
                Get<NumericUpDown>(form, "startSecondBox").Value = 2;
                Get<NumericUpDown>(form, "endMinutes").Value = 5;
                Get<NumericUpDown>(form, "endHundredthBox").Value = 50;
                Click(form, "syncButton");
                // The copy runs on the form's worker; it is done when the phone lists the ring tone.
                Wait(() => File.Exists(media) && File.ReadAllText(media).Contains("is_ringtone:i:1"));
            }
            // The ring tone takes the track's name; its extension is a hidden string.
            Assert.InRange(Seconds(Path.Combine(phone, "sdcard", "tone")), 3.4, 3.6);
            Assert.Equal("_data:s:/sdcard/tone\ttitle:s:tone\tis_music:i:1\tis_ringtone:i:1", File.ReadAllText(media).Trim());
        }
        finally
        {
            AndroidTests.Unplug();
        }
    }

    [Fact]
    public void TrimRefusesACutUnderThreeSecondsAndUndoBringsBackTheTrackBeforeIt()
    {
        string tone = MakeTone();
        using (RingMakerForm form = new RingMakerForm(null))
            TrimAndUndo(form, tone, "WavePanel", "StartSecondUpDown", "EndSecondUpDown", "EndHundredthUpDown", "PreviewButton", "ConfirmButton");
        using (RingMakerFormAndroid form = new RingMakerFormAndroid(new Host(), null))
            TrimAndUndo(form, tone, "ringPanel", "startSecondBox", "endMinutes", "endHundredthBox", "previewButton", "undoButton");
    }

    private static void TrimAndUndo(Form form, string tone, string panelName, string startSecond, string endSecond, string endHundredth, string trim, string undo)
    {
        tbRingPanel panel = Load(form, tone, panelName);
        int length = panel.MusicLength;
        Get<NumericUpDown>(form, startSecond).Value = 2;
        Get<NumericUpDown>(form, endSecond).Value = 4;
        Get<NumericUpDown>(form, endHundredth).Value = 99;
        Click(form, trim);
        Assert.Equal(length, panel.MusicLength);
        Assert.False(Get<Control>(form, undo).Enabled);

        Get<NumericUpDown>(form, endSecond).Value = 5;
        Get<NumericUpDown>(form, endHundredth).Value = 50;
        Click(form, trim);
        Assert.Equal(new[] { 3500, 0, 3500 }, new[] { panel.MusicLength, panel.StartTime, panel.EndTime });
        Assert.Equal(3500, (int)Get<NumericUpDown>(form, endSecond).Value * 1000 + (int)Get<NumericUpDown>(form, endHundredth).Value * 10);

        Click(form, undo);
        Assert.Equal(new[] { length, 2000, 5500 }, new[] { panel.MusicLength, panel.StartTime, panel.EndTime });
        Assert.False(Get<Control>(form, undo).Enabled);
    }

    // A 10 s tone made by ffmpeg.
    private string MakeTone()
    {
        string tone = Path.Combine(folder, "tone.mp3");
        if (!File.Exists(tone))
            using (Process ffmpeg = Process.Start(new ProcessStartInfo("ffmpeg",
                "-hide_banner -nostdin -loglevel error -f lavfi -i sine=frequency=440:duration=10 -b:a 128k \"" + tone + "\"") { UseShellExecute = false }))
                ffmpeg.WaitForExit();
        return tone;
    }

    // Shows the form, loads the tone and waits for its waveform.
    private static tbRingPanel Load(Form form, string tone, string panelName)
    {
        form.Show();
        form.GetType().GetMethod("LoadMusicFile").Invoke(form, new object[] { tone });
        tbRingPanel panel = Get<tbRingPanel>(form, panelName);
        Wait(() => panel.CurvePoints != null && !panel.LoadingWave);
        return panel;
    }

    private static double Seconds(string m4r)
    {
        using (TagLib.File file = TagLib.File.Create(m4r, "taglib/m4a", TagLib.ReadStyle.Average))
            return file.Properties.Duration.TotalSeconds;
    }

    private static T Get<T>(object form, string field)
    {
        return (T)form.GetType().GetField(field, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
    }

    private static void Drag(Control panel, int fromX, int toX)
    {
        foreach (string step in new[] { "OnMouseDown", "OnMouseMove", "OnMouseUp" })
            typeof(Control).GetMethod(step, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(panel,
                new object[] { new MouseEventArgs(MouseButtons.Left, 1, step == "OnMouseDown" ? fromX : toX, 20, 0) });
    }

    private static void Click(object form, string button)
    {
        typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(Get<Control>(form, button), new object[] { EventArgs.Empty });
    }

    private static void Wait(Func<bool> done)
    {
        Stopwatch clock = Stopwatch.StartNew();
        while (!done())
        {
            Assert.True(clock.Elapsed.TotalSeconds < 30, "timed out");
            Application.DoEvents();
            Thread.Sleep(20);
        }
    }
}
