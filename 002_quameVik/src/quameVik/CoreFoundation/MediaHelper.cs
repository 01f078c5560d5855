using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
    public class MediaHelper
    {
        /// <summary>
        /// The samples of a PCM wav file (8, 16, 24 or 32 bits), one array per channel. maxValue
        /// becomes the largest sample magnitude in the file (at least 1), sampleRate the samples
        /// per second.
        /// </summary>
        public static List<int[]> GetWaveData(string wavFile, ref int maxValue, ref int sampleRate)
        {
            byte[] format = null;
            byte[] data = null;
            using (BinaryReader reader = new BinaryReader(File.OpenRead(wavFile)))
            {
                Stream stream = reader.BaseStream;
                string riff = ReadId(reader);
                reader.ReadUInt32();
                if (riff != "RIFF" || ReadId(reader) != "WAVE")
                    throw new InvalidDataException("Not a wav file: " + wavFile);
                while (data == null && stream.Length - stream.Position >= 8)
                {
                    string id = ReadId(reader);
                    long size = Math.Min(reader.ReadUInt32(), stream.Length - stream.Position);
                    if (id == "fmt ")
                        format = reader.ReadBytes((int)size);
                    else if (id == "data")
                        data = reader.ReadBytes((int)size);
                    else
                        stream.Seek(size, SeekOrigin.Current);
                    if (size % 2 == 1 && stream.Position < stream.Length)
                        stream.Seek(1, SeekOrigin.Current);
                }
            }
            if (format == null || format.Length < 16 || data == null)
                throw new InvalidDataException("No format or data in " + wavFile);

            int formatTag = BitConverter.ToUInt16(format, 0);
            if (formatTag == 0xFFFE && format.Length >= 26)
                formatTag = BitConverter.ToUInt16(format, 24);
            int channels = BitConverter.ToUInt16(format, 2);
            int bytesPerSample = BitConverter.ToUInt16(format, 14) / 8;
            if (formatTag != 1 || channels == 0 || bytesPerSample < 1 || bytesPerSample > 4)
                throw new InvalidDataException("Not integer PCM: " + wavFile);

            int frames = data.Length / (bytesPerSample * channels);
            List<int[]> waves = new List<int[]>();
            for (int channel = 0; channel < channels; channel++)
                waves.Add(new int[frames]);
            long peak = 1;
            int offset = 0;
            for (int frame = 0; frame < frames; frame++)
            {
                for (int channel = 0; channel < channels; channel++, offset += bytesPerSample)
                {
                    int sample;
                    switch (bytesPerSample)
                    {
                        case 1: sample = data[offset] - 128; break;
                        case 2: sample = BitConverter.ToInt16(data, offset); break;
                        case 3: sample = data[offset] | data[offset + 1] << 8 | (sbyte)data[offset + 2] << 16; break;
                        default: sample = BitConverter.ToInt32(data, offset); break;
                    }
                    waves[channel][frame] = sample;
                    peak = Math.Max(peak, Math.Abs((long)sample));
                }
            }
            maxValue = (int)Math.Min(peak, int.MaxValue);
            sampleRate = BitConverter.ToInt32(format, 4);
            return waves;
        }

        private static string ReadId(BinaryReader reader)
        {
            return Encoding.ASCII.GetString(reader.ReadBytes(4));
        }
    }
}
