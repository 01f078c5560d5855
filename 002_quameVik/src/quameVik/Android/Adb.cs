using System;
using System.Diagnostics;
using System.IO;
using System.Linq;

namespace quameVik.Android
{
    /// <summary>
    /// Runs the adb program, through which the Android classes talk to a phone.
    /// adb is the program named by the environment variable PKGINSTALLER_ADB, else adb.exe or adb beside
    /// this program, else adb on the PATH. Where none can be started, no phone is connected.
    /// </summary>
    internal static class Adb
    {
        internal const string ProgramVariable = "PKGINSTALLER_ADB";

        internal static string ProgramPath
        {
            get
            {
                string path = Environment.GetEnvironmentVariable(ProgramVariable);
                if (!string.IsNullOrEmpty(path))
                {
                    return path;
                }
                string beside = new[] { "adb.exe", "adb" }.Select(name => Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)).FirstOrDefault(File.Exists);
                return beside ?? "adb";
            }
        }

        /// <summary>
        /// Runs adb with these arguments and returns what it printed, or null when adb could not be
        /// started or ended with an error.
        /// </summary>
        internal static string Run(params string[] args)
        {
            ProcessStartInfo info = new ProcessStartInfo(ProgramPath, string.Join(" ", args.Select(a => "\"" + a.Replace("\"", "\\\"") + "\"")))
            {
                UseShellExecute = false,
                CreateNoWindow = true,
                RedirectStandardOutput = true,
                RedirectStandardError = true
            };
            try
            {
                using (Process process = Process.Start(info))
                {
                    process.StandardError.ReadToEndAsync();
                    string output = process.StandardOutput.ReadToEnd();
                    process.WaitForExit();
                    return process.ExitCode == 0 ? output : null;
                }
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>Quotes a value for the phone's shell, which reads the command that adb shell passes on.</summary>
        internal static string ShellQuote(string value)
        {
            return "'" + value.Replace("'", "'\\''") + "'";
        }
    }
}
