using System;
using System.IO;

namespace quameVik.CoreFoundation
{
    public partial class Folder
    {
        /// <summary>The program's own folder; the path has no trailing separator.</summary>
        public static string AppFolder
        {
            get { return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar); }
        }

        /// <summary>The folder of the language files (Lang beside the program); the path ends with a separator.</summary>
        public static string LangFolder
        {
            get { return Path.Combine(AppFolder, "Lang") + Path.DirectorySeparatorChar; }
        }
    }
}
