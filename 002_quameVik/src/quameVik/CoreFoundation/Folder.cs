using System;
using System.Globalization;
using System.IO;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The folders the program keeps its own files in. They lie under the user's application data
    /// folder unless DataFolder is pointed elsewhere; each is created when it is first asked for.
    /// </summary>
    public partial class Folder
    {
        public static string DataFolder { get; set; } =
            Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "quameVik");

        /// <summary>Temporary files; the path has no trailing separator.</summary>
        public static string TempFolder
        {
            get { return Directory.CreateDirectory(Path.Combine(DataFolder, "Temp")).FullName; }
        }

        /// <summary>The ring tones made; the path ends with a separator, so a file name can follow it.</summary>
        public static string M4rFolder
        {
            get { return Directory.CreateDirectory(Path.Combine(DataFolder, "Ringtone")).FullName + Path.DirectorySeparatorChar; }
        }

        /// <summary>A new file name in TempFolder, without extension.</summary>
        public static string GetTempFilePath()
        {
            return Path.Combine(TempFolder, Guid.NewGuid().ToString("N"));
        }

        /// <summary>The language of the screens: Simplified Chinese when the user's culture is zh-CN, else English.</summary>
        public static LanguageType LangType { get; set; } =
            CultureInfo.CurrentUICulture.Name == "zh-CN" ? LanguageType.zh_CN : LanguageType.en_US;
    }
}
