using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// What a media file holds apart from its tags. DNA is the MD5 of the audio data between the
    /// leading and the trailing tags, so it stays the same when only the tags change.
    /// </summary>
    public class MediaInfo
    {
        /// <param name="file">the media file</param>
        /// <param name="readProperties">true also reads and checks the first audio frame's header</param>
        public MediaInfo(string file, bool readProperties)
        {
            long start;
            long end;
            using (global::TagLib.File media = global::TagLib.File.Create(file,
                readProperties ? global::TagLib.ReadStyle.Average : global::TagLib.ReadStyle.None))
            {
                start = media.InvariantStartPosition;
                end = media.InvariantEndPosition;
            }

            using (FileStream stream = File.OpenRead(file))
            using (MD5 md5 = MD5.Create())
            {
                stream.Position = start;
                byte[] buffer = new byte[65536];
                long left = end - start;
                while (left > 0)
                {
                    int read = stream.Read(buffer, 0, (int)System.Math.Min(buffer.Length, left));
                    if (read <= 0)
                    {
                        break;
                    }
                    md5.TransformBlock(buffer, 0, read, null, 0);
                    left -= read;
                }
                md5.TransformFinalBlock(buffer, 0, 0);
                StringBuilder text = new StringBuilder();
                foreach (byte b in md5.Hash)
                {
                    text.Append(b.ToString("x2"));
                }
                DNA = text.ToString();
            }
        }

        public string DNA { get; private set; }
    }
}
