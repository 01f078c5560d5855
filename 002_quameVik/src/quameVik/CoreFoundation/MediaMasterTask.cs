using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The stretch of the input that a conversion keeps, in seconds. An end at or before the
    /// start keeps everything from the start on.
    /// </summary>
    public class VideoInfo
    {
        public double StartTime { get; set; }
        public double EndTime { get; set; }
    }

    public class ConvertProgressArgs : EventArgs
    {
        public ConvertProgressArgs(int progressValue)
        {
            ProgressValue = progressValue;
        }

        /// <summary>Percent done; negative while the length of the result is not known.</summary>
        public int ProgressValue { get; private set; }
    }

    /// <summary>
    /// Converts InputFile into OutputFile with ffmpeg, which is started by its name and found on
    /// the PATH. Every call runs to its end before it returns.
    /// </summary>
    public class MediaMasterTask
    {
        private readonly string name;

        public MediaMasterTask(string name)
        {
            this.name = name;
            Info = new VideoInfo();
        }

        public event EventHandler<ConvertProgressArgs> ConvertBegin;
        public event EventHandler<ConvertProgressArgs> ConvertEnd;
        public event EventHandler<ConvertProgressArgs> ConvertProgress;

        public string InputFile { get; set; }
        public string OutputFile { get; set; }
        public VideoInfo Info { get; private set; }

        /// <summary>
        /// Cuts Info's stretch out of the input and encodes it as MP3 when the output's extension
        /// is .mp3, otherwise as AAC in an iPod (MPEG-4) container, the m4r ring tone. The
        /// events are raised on the calling thread; ConvertEnd comes whether or not it worked.
        /// </summary>
        public bool CreateRingtone()
        {
            Raise(ConvertBegin, 0);
            double start = Math.Max(Info.StartTime, 0);
            double length = Info.EndTime - start;
            StringBuilder arguments = new StringBuilder();
            arguments.AppendFormat(CultureInfo.InvariantCulture, "-ss {0:0.###} -i {1} ", start, Quote(InputFile));
            if (length > 0)
                arguments.AppendFormat(CultureInfo.InvariantCulture, "-t {0:0.###} ", length);
            if (string.Equals(Path.GetExtension(OutputFile), ".mp3", StringComparison.OrdinalIgnoreCase))
                arguments.Append("-vn -c:a libmp3lame -b:a 128k -f mp3 ");
            else
                arguments.Append("-vn -c:a aac -b:a 128k -f ipod ");
            arguments.Append(Quote(OutputFile));
            bool done = RunFfmpeg(arguments.ToString(), length);
            Raise(ConvertEnd, done ? 100 : 0);
            return done;
        }

        /// <summary>
        /// Writes the input's sound to OutputFile as 16-bit PCM wav for the waveform, in one
        /// channel unless stereo is set.
        /// </summary>
        public bool CreateWaves(bool stereo)
        {
            return RunFfmpeg(string.Format("-i {0} -vn {1}-c:a pcm_s16le -f wav {2}",
                Quote(InputFile), stereo ? "" : "-ac 1 ", Quote(OutputFile)), 0);
        }

        /// <summary>
        /// Runs ffmpeg and reports its progress through ConvertProgress when the length of the
        /// result (seconds) is known. A failed run leaves no output file and is logged.
        /// </summary>
        private bool RunFfmpeg(string arguments, double seconds)
        {
            ProcessStartInfo startInfo = new ProcessStartInfo("ffmpeg", "-hide_banner -nostdin -nostats -y -progress pipe:1 " + arguments);
            startInfo.UseShellExecute = false;
            startInfo.CreateNoWindow = true;
            startInfo.RedirectStandardOutput = true;
            startInfo.RedirectStandardError = true;
            StringBuilder errors = new StringBuilder();
            try
            {
                using (Process process = new Process())
                {
                    process.StartInfo = startInfo;
                    process.ErrorDataReceived += (sender, e) => { lock (errors) errors.AppendLine(e.Data); };
                    process.Start();
                    process.BeginErrorReadLine();
                    string line;
                    long microseconds;
                    while ((line = process.StandardOutput.ReadLine()) != null)
                    {
                        if (seconds > 0 && line.StartsWith("out_time_us=") && long.TryParse(line.Substring(12), out microseconds))
                            Raise(ConvertProgress, (int)(microseconds / 10000 / seconds));
                    }
                    process.WaitForExit();
                    if (process.ExitCode == 0 && File.Exists(OutputFile))
                        return true;
                }
            }
            catch (Exception ex)
            {
                errors.AppendLine(ex.Message);
            }
            try
            {
                File.Delete(OutputFile);
            }
            catch (Exception)
            {
            }
            Common.LogException(name + " ffmpeg " + arguments + Environment.NewLine + errors);
            return false;
        }

        private void Raise(EventHandler<ConvertProgressArgs> handler, int progress)
        {
            if (handler != null)
                handler(this, new ConvertProgressArgs(progress));
        }

        /// <summary>One command-line argument, as both Windows and Mono's argument splitter read it.</summary>
        private static string Quote(string path)
        {
            return "\"" + path.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";
        }
    }
}
