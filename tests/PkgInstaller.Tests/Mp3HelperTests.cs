using System;
using System.IO;
using System.Text;
using quameVik.CoreFoundation;
using Xunit;

public class Mp3HelperTests
{
    [Fact]
    public void DnaFollowsTheAudioFramesAndIgnoresTheTags()
    {
        string dir = Path.Combine(Path.GetTempPath(), "mp3dna-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        try
        {
            string first = WriteMp3(Path.Combine(dir, "a.mp3"), "Song", 7);
            string retagged = WriteMp3(Path.Combine(dir, "b.mp3"), "Another longer title", 7);
            string otherAudio = WriteMp3(Path.Combine(dir, "c.mp3"), "Song", 8);

            string dna = Mp3Helper.GetDNA(first);

            Assert.Equal(32, dna.Length);
            Assert.Equal(dna, Mp3Helper.GetDNA(retagged));
            Assert.NotEqual(dna, Mp3Helper.GetDNA(otherAudio));
        }
        finally
        {
            Directory.Delete(dir, true);
        }
    }

    /// <summary>An ID3v2 title tag, three MPEG-1 layer III frames (128 kbit/s, 44.1 kHz) and an ID3v1 tag.</summary>
    private static string WriteMp3(string path, string title, byte audioSeed)
    {
        using (BinaryWriter writer = new BinaryWriter(File.Create(path)))
        {
            byte[] text = Encoding.ASCII.GetBytes(title);
            int frameSize = 10 + 1 + text.Length;
            writer.Write(Encoding.ASCII.GetBytes("ID3"));
            writer.Write(new byte[] { 3, 0, 0, 0, 0, 0, (byte)frameSize });
            writer.Write(Encoding.ASCII.GetBytes("TIT2"));
            writer.Write(new byte[] { 0, 0, 0, (byte)(1 + text.Length), 0, 0, 0 });
            writer.Write(text);
            for (int frame = 0; frame < 3; frame++)
            {
                writer.Write(new byte[] { 0xFF, 0xFB, 0x90, 0x00 });
                byte[] payload = new byte[417 - 4];
                new Random(audioSeed + frame).NextBytes(payload);
                writer.Write(payload);
            }
            byte[] v1 = new byte[128];
            Encoding.ASCII.GetBytes("TAG" + title).CopyTo(v1, 0);
            writer.Write(v1);
        }
        return path;
    }
}
