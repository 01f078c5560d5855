using System;

namespace quameVik.CoreFoundation
{
    public enum Media_Kind
    {
        Music,
        Ringtone
    }

    /// <summary>
    /// The tags of a music file, read through TagLib#. A file that TagLib# cannot read gives
    /// empty texts and no duration.
    /// </summary>
    public class Mp3Info
    {
        public Mp3Info(string filePath)
        {
            FilePath = filePath;
            Artist = string.Empty;
            Title = string.Empty;
            try
            {
                using (TagLib.File file = Taglib.File.Read(filePath))
                {
                    Artist = file.Tag.JoinedPerformers ?? string.Empty;
                    Title = file.Tag.Title ?? string.Empty;
                    if (file.Properties != null)
                        Duration = file.Properties.Duration.TotalSeconds;
                }
            }
            catch (TagLib.UnsupportedFormatException)
            {
            }
            catch (TagLib.CorruptFileException)
            {
            }
        }

        public string FilePath { get; private set; }
        public string Artist { get; private set; }
        public string Title { get; set; }
        /// <summary>Seconds.</summary>
        public double Duration { get; private set; }
        public Media_Kind MediaKind { get; set; }
    }

    /// <summary>A file as the music library holds it.</summary>
    public class MusicInfo : Mp3Info
    {
        public MusicInfo(string filePath) : base(filePath)
        {
        }
    }
}
