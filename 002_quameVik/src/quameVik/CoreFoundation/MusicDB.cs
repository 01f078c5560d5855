using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The music library: one line per file in MusicDB.txt in the data folder, holding its path,
    /// title, artist, seconds and kind, separated by tabs.
    /// </summary>
    public class MusicDB
    {
        private static MusicDB instance;
        private readonly string file;
        private readonly List<string[]> rows = new List<string[]>();

        private MusicDB(string file)
        {
            this.file = file;
            if (File.Exists(file))
                rows.AddRange(File.ReadAllLines(file).Where(line => line.Length > 0).Select(line => line.Split('\t')));
        }

        public static MusicDB Instance()
        {
            lock (typeof(MusicDB))
            {
                if (instance == null)
                    instance = new MusicDB(Path.Combine(Directory.CreateDirectory(Folder.DataFolder).FullName, "MusicDB.txt"));
                return instance;
            }
        }

        /// <summary>Removes the file's entry; false when there was none.</summary>
        public bool Delete_MusicInfo(string filePath)
        {
            lock (rows)
            {
                return rows.RemoveAll(row => row[0] == filePath) > 0 && Save();
            }
        }

        public bool Insert_MusicInfo(MusicInfo info)
        {
            lock (rows)
            {
                rows.Add(new string[] { info.FilePath, Clean(info.Title), Clean(info.Artist),
                    info.Duration.ToString(CultureInfo.InvariantCulture), info.MediaKind.ToString() });
                return Save();
            }
        }

        internal bool Contains(string filePath)
        {
            lock (rows)
            {
                return rows.Any(row => row[0] == filePath);
            }
        }

        private bool Save()
        {
            try
            {
                File.WriteAllLines(file, rows.Select(row => string.Join("\t", row)));
                return true;
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
                return false;
            }
        }

        private static string Clean(string text)
        {
            return (text ?? string.Empty).Replace('\t', ' ').Replace('\r', ' ').Replace('\n', ' ');
        }
    }
}
