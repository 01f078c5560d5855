using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Text;
using quameVik.CoreFoundation;
using Xunit;

public class RingMakerMediaTests : IDisposable
{
    private readonly string folder = Path.Combine(Path.GetTempPath(), "ringmaker-" + Guid.NewGuid().ToString("N"));

    public RingMakerMediaTests()
    {
        Directory.CreateDirectory(folder);
    }

    public void Dispose()
    {
        Directory.Delete(folder, true);
    }

    // A 10 s sine tone made by ffmpeg.
    private string MakeTone()
    {
        string tone = Path.Combine(folder, "tone.mp3");
        using (Process ffmpeg = Process.Start(new ProcessStartInfo("ffmpeg",
            "-hide_banner -nostdin -loglevel error -f lavfi -i sine=frequency=440:duration=10 \"" + tone + "\"") { UseShellExecute = false }))
            ffmpeg.WaitForExit();
        Assert.True(File.Exists(tone));
        return tone;
    }

    [Fact]
    public void CreateRingtoneCutsTheChosenStretchIntoTheOutputsFormat()
    {
        string tone = MakeTone();
        foreach (string output in new[] { Path.Combine(folder, "cut.m4r"), Path.Combine(folder, "cut.mp3") })
        {
            MediaMasterTask task = new MediaMasterTask("");
            List<string> events = new List<string>();
            task.ConvertBegin += (s, e) => events.Add("begin");
            task.ConvertProgress += (s, e) => events.Add(e.ProgressValue >= 0 && e.ProgressValue <= 101 ? "progress" : "bad progress " + e.ProgressValue);
            task.ConvertEnd += (s, e) => events.Add("end");
            task.InputFile = tone;
            task.OutputFile = output;
            task.Info.StartTime = 2.0;
            task.Info.EndTime = 5.5;

            Assert.True(task.CreateRingtone());

            Assert.InRange(new Mp3Info(output).Duration, 3.4, 3.65);
            byte[] head = File.ReadAllBytes(output);
            if (output.EndsWith(".m4r"))
                Assert.Equal("ftyp", Encoding.ASCII.GetString(head, 4, 4));
            else
                Assert.True(Encoding.ASCII.GetString(head, 0, 3) == "ID3" || (head[0] == 0xFF && (head[1] & 0xE0) == 0xE0));
            Assert.Equal("begin", events[0]);
            Assert.Equal("end", events[events.Count - 1]);
            Assert.Contains("progress", events);
            Assert.DoesNotContain(events, e => e.StartsWith("bad"));
        }
    }

    [Fact]
    public void AFailedCutLeavesNoOutputAndStillEnds()
    {
        string output = Path.Combine(folder, "cut.m4r");
        File.WriteAllText(output, "left over");
        MediaMasterTask task = new MediaMasterTask("");
        bool ended = false;
        task.ConvertEnd += (s, e) => ended = true;
        task.InputFile = Path.Combine(folder, "missing.mp3");
        task.OutputFile = output;

        Assert.False(task.CreateRingtone());
        Assert.True(ended);
        Assert.False(File.Exists(output));
    }

    [Fact]
    public void CreateWavesGivesOneChannelOfTheWholeTone()
    {
        MediaMasterTask task = new MediaMasterTask("");
        task.InputFile = MakeTone();
        task.OutputFile = Path.Combine(folder, "wave");
        Assert.True(task.CreateWaves(false));

        int maxValue = 0, sampleRate = 0;
        List<int[]> wave = MediaHelper.GetWaveData(task.OutputFile, ref maxValue, ref sampleRate);

        Assert.Single(wave);
        Assert.InRange(wave[0].Length, sampleRate * 9.9, sampleRate * 10.2);
        Assert.InRange(maxValue, 1000, 32768);
    }

    [Fact]
    public void GetWaveDataSplitsTheChannelsAndSkipsOtherChunks()
    {
        string wav = Path.Combine(folder, "two.wav");
        short[] samples = { 100, -200, -30000, 400, 5, 6 };
        using (BinaryWriter writer = new BinaryWriter(File.Create(wav)))
        {
            writer.Write(Encoding.ASCII.GetBytes("RIFF"));
            writer.Write(0);
            writer.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
            writer.Write(16);
            writer.Write((short)1);
            writer.Write((short)2);
            writer.Write(22050);
            writer.Write(22050 * 4);
            writer.Write((short)4);
            writer.Write((short)16);
            // An odd-sized chunk is followed by a pad byte.
            writer.Write(Encoding.ASCII.GetBytes("LIST"));
            writer.Write(3);
            writer.Write(new byte[] { 1, 2, 3, 0 });
            writer.Write(Encoding.ASCII.GetBytes("data"));
            writer.Write(samples.Length * 2);
            foreach (short sample in samples)
                writer.Write(sample);
        }

        int maxValue = 0, sampleRate = 0;
        List<int[]> wave = MediaHelper.GetWaveData(wav, ref maxValue, ref sampleRate);

        Assert.Equal(new[] { 100, -30000, 5 }, wave[0]);
        Assert.Equal(new[] { -200, 400, 6 }, wave[1]);
        Assert.Equal(30000, maxValue);
        Assert.Equal(22050, sampleRate);
    }
}
