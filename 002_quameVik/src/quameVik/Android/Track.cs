using System;
using System.IO;

namespace quameVik.Android
{
    /// <summary>
    /// A piece of music or a ringtone, on this computer and (once copied) on an Android phone.
    /// </summary>
    public class Track
    {
        public string Title { get; set; }
        public string FullpathOnPc { get; set; }
        public string FullpathOnDevice { get; set; }
        public bool IsMusic { get; set; }
        public bool IsRingtone { get; set; }

        /// <summary>The file that stands for the track on this computer.</summary>
        public string KeyPath
        {
            get { return FullpathOnPc; }
        }

        /// <summary>A track for a music file: its title tag, else its file name.</summary>
        public static Track FromLocalFile(string path)
        {
            string title = null;
            try
            {
                using (TagLib.File file = TagLib.File.Create(path))
                {
                    title = file.Tag.Title;
                }
            }
            catch (Exception)
            {
            }
            return new Track
            {
                FullpathOnPc = path,
                Title = string.IsNullOrEmpty(title) ? Path.GetFileNameWithoutExtension(path) : title
            };
        }
    }
}
