using System;
using System.IO;
using System.Resources;
using Newtonsoft.Json;

namespace quameVik.CoreFoundation
{
    /// <summary>Shared helpers: file names, texts, resource texts, logging and JSON files.</summary>
    public partial class Common
    {
        private static readonly ResourceManager CommonResources =
            new ResourceManager("quameVik.CoreFoundation.CommonResource", typeof(Common).Assembly);
        /// <summary>The name with each character that a Windows file name cannot hold replaced by '_'.</summary>
        public static string ReplaceWinIllegalName(string name)
        {
            if (string.IsNullOrEmpty(name))
                return string.Empty;
            foreach (char c in "\\/:*?\"<>|\t\r\n")
                name = name.Replace(c, '_');
            return name;
        }

        /// <summary>The text cut to at most maxLength characters, ending in "..." when cut and ellipsis is set.</summary>
        public static string StringFormat(string text, int maxLength, bool ellipsis)
        {
            if (text == null || text.Length <= maxLength)
                return text;
            if (ellipsis && maxLength > 3)
                return text.Substring(0, maxLength - 3) + "...";
            return text.Substring(0, maxLength);
        }

        /// <summary>Seconds as m:ss, or h:mm:ss from one hour on.</summary>
        public static string FormatTime(int seconds)
        {
            TimeSpan time = TimeSpan.FromSeconds(Math.Max(seconds, 0));
            if (time.TotalHours >= 1)
                return string.Format("{0}:{1:00}:{2:00}", (int)time.TotalHours, time.Minutes, time.Seconds);
            return string.Format("{0:00}:{1:00}", time.Minutes, time.Seconds);
        }

        /// <summary>Appends the message, with the time, to Exception.log in the data folder.</summary>
        public static void LogException(string message)
        {
            try
            {
                File.AppendAllText(Path.Combine(Directory.CreateDirectory(Folder.DataFolder).FullName, "Exception.log"),
                    DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + message + Environment.NewLine);
            }
            catch (Exception)
            {
            }
        }

        public static void LogException(string message, string funcName)
        {
            LogException(funcName + ": " + message);
        }

        /// <summary>The text stored under a key in the library's resource table (CommonResource.resx).</summary>
        public static string GetResByKey(string key)
        {
            return CommonResources.GetString(key);
        }

        /// <summary>Saves the object as a JSON file, creating its folder.</summary>
        public static void Serialize<T>(string path, T obj)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(path)));
            File.WriteAllText(path, JsonConvert.SerializeObject(obj, Formatting.Indented));
        }

        /// <summary>Opens a folder, a file or a web address with the program the system keeps for it.</summary>
        public static void OpenExplorer(string path)
        {
            ProcessHelper.Start(path, string.Empty);
        }

        /// <summary>Reads an object back from a JSON file written by Serialize.</summary>
        public static T Deserialize<T>(string path)
        {
            return JsonConvert.DeserializeObject<T>(File.ReadAllText(path));
        }
    }
}
