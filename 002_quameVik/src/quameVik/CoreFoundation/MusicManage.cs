using System.Collections.Generic;
using System.IO;

namespace quameVik.CoreFoundation
{
    public enum MonitorState
    {
        Monitor_File
    }

    /// <summary>A folder, or the files of it named in SongList, for the music library to take in.</summary>
    public class FolderInfo
    {
        public FolderInfo(string name, string folderPath, MonitorState state)
        {
            Name = name;
            FolderPath = folderPath;
            State = state;
            SongList = new List<string>();
        }

        public string Name { get; private set; }
        public string FolderPath { get; private set; }
        public MonitorState State { get; private set; }
        public List<string> SongList { get; private set; }
    }

    public class MusicManage
    {
        private static readonly MusicManage instance = new MusicManage();

        public static MusicManage Instance()
        {
            return instance;
        }

        /// <summary>Adds to the music library each song of the folders that it does not hold yet.</summary>
        public void FirstImportMusic(List<FolderInfo> folders)
        {
            MusicDB database = MusicDB.Instance();
            foreach (FolderInfo folder in folders)
            {
                foreach (string song in folder.SongList)
                {
                    if (File.Exists(song) && !database.Contains(song))
                        database.Insert_MusicInfo(new MusicInfo(song));
                }
            }
        }
    }
}
