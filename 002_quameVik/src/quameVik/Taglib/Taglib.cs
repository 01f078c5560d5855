using System;
using System.IO;

// The names under which the program reads tags; TagLib# (NuGet TagLibSharp) does the work.
namespace quameVik.Taglib
{
    public class File
    {
        private readonly TagLib.File file;

        private File(TagLib.File file)
        {
            this.file = file;
        }

        /// <summary>Reads the tags and properties of a media file; throws when TagLib# cannot.</summary>
        public static File Create(string path)
        {
            return new File(Read(path));
        }

        /// <summary>
        /// TagLib#'s reading of a file; it knows the m4r ring tone, an MPEG-4 file like m4a, by
        /// no name of its own.
        /// </summary>
        internal static TagLib.File Read(string path)
        {
            bool m4r = string.Equals(Path.GetExtension(path), ".m4r", StringComparison.OrdinalIgnoreCase);
            return TagLib.File.Create(path, m4r ? "taglib/m4a" : null, TagLib.ReadStyle.Average);
        }

        /// <summary>All the tag blocks the file carries, read as one.</summary>
        public Tag Tag
        {
            get { return new Tag(file.Tag); }
        }

        public Tag OwnerTag
        {
            get { return Tag; }
        }

        public AudioVideoProperties Properties
        {
            get { return new AudioVideoProperties(file.Properties); }
        }
    }

    public class Tag
    {
        private readonly TagLib.Tag tag;

        internal Tag(TagLib.Tag tag)
        {
            this.tag = tag;
        }

        /// <summary>Null when the file has no title.</summary>
        public string Title
        {
            get { return tag.Title; }
        }
    }

    public class AudioVideoProperties
    {
        internal AudioVideoProperties(TagLib.Properties properties)
        {
            Duration = properties != null ? properties.Duration : TimeSpan.Zero;
        }

        public TimeSpan Duration { get; private set; }
    }

    /// <summary>A box or frame identifier: the Latin-1 bytes of its text.</summary>
    public sealed class ReadOnlyByteVector
    {
        private readonly TagLib.ReadOnlyByteVector data;

        private ReadOnlyByteVector(TagLib.ReadOnlyByteVector data)
        {
            this.data = data;
        }

        public static implicit operator ReadOnlyByteVector(string text)
        {
            return new ReadOnlyByteVector(text);
        }
    }
}
