/*
 * Orders iPod database tracks and reads and writes one kind of string chunk, alongside a group of
 * record classes that only hold fields. TrackComparer implements IComparer<Track>, comparing by
 * genre, sort artist and album (unless a StringTable flag turns these off), then by track number
 * and title. Its static helpers take object arguments and cast them. StringChunk reads a fixed
 * header, a 12-byte length/encoding block, the encoded text and a run of padding, and Write emits
 * the same fields in the same order. PrepareText keeps byteLength and paddingLength in step with
 * the text, and both ComputeLength and Write depend on those two fields.
 */
namespace TrackComparers
{
    using SharePodLib.Parsers.iTunesDB;
    using ResourceStrings;

    internal partial class TrackComparer : System.Collections.Generic.IComparer<SharePodLib.Parsers.iTunesDB.Track>
    {
        /// <summary>
        /// Ranks tracks by several keys in turn and returns the first non-zero result. A null
        /// string field counts as empty on either side, so a track with no genre sorts before one
        /// whose genre is set.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public int Compare(SharePodLib.Parsers.iTunesDB.Track a, SharePodLib.Parsers.iTunesDB.Track b)
        {
            int result = 0;

            // When StringTable.vLN4BZIRx(4548) returns true, genre, sort artist and album are
            // skipped, and only track number and title decide the order.
            if (!StringTable.vLN4BZIRx(4548))
            {
                // A null field on either track is treated as empty.
                string genre = a.Genre;
                if (genre == null)
                    genre = string.Empty;
                // CompareStrings casts both values to string and calls String.CompareTo, which is
                // a culture-sensitive comparison.
                result = CompareStrings(genre, b.Genre ?? string.Empty);
                if (result != 0)
                    return result;

                object sortArtist = GetSortArtist(a);
                if (sortArtist == null)
                    sortArtist = string.Empty;
                // Sort artist goes straight to String.CompareTo instead of through CompareStrings,
                // which gives the same ordering.
                result = ((string)sortArtist).CompareTo((string)GetSortArtist(b) ?? string.Empty);
                if (result != 0)
                    return result;

                string album = a.Album;
                if (album == null)
                    album = string.Empty;
                result = album.CompareTo(b.Album ?? string.Empty);
                if (result != 0)
                    return result;
            }

            // a's number comes through GetTrackNumber while b's is read directly. Both read the
            // same TrackNumber property, and int comparison puts 3 before 12, so the order is
            // numeric rather than textual.
            int trackNumber = GetTrackNumber(a);
            result = trackNumber.CompareTo(b.TrackNumber);
            if (result != 0)
                return result;

            object title = GetTitle(a);
            if (title == null)
                title = string.Empty;
            // Title is the last key. Tracks that tie on every key used return 0 and count as equal
            // to the caller.
            result = CompareStrings(title, GetTitle(b) ?? string.Empty);
            return result;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public TrackComparer()
        {
            // Initialize runs first, and only then is the new instance passed to
            // cx2nprdwTgqLxmfi6v8c.
            Initialize();
            cx2nprdwTgqLxmfi6v8c(this);
        }

        /// <summary>
        /// Both arguments must be strings. Any other type throws InvalidCastException, and a null
        /// first argument throws NullReferenceException, which is why Compare swaps nulls for empty
        /// strings before calling it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int CompareStrings(object a, object b)
        {
            return ((string)a).CompareTo((string)b);
        }

        /// <summary>
        /// Casts to Track, so any other type throws InvalidCastException. It returns SortArtist
        /// unchanged, possibly null, and Compare does the null replacement.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static object GetSortArtist(object a)
        {
            return ((SharePodLib.Parsers.iTunesDB.Track)a).SortArtist;
        }

        /// <summary>
        /// Casts to Track and returns its TrackNumber.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int GetTrackNumber(object a)
        {
            return ((SharePodLib.Parsers.iTunesDB.Track)a).TrackNumber;
        }

        /// <summary>
        /// Returns Title unchanged, which may be null.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static object GetTitle(object a)
        {
            return ((SharePodLib.Parsers.iTunesDB.Track)a).Title;
        }

        /// <summary>
        /// Constant helper with no side effects.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse()
        {
            return false;
        }

        /// <summary>
        /// Forwards to Bootstrap2.StartupHelper.h5yx5uizhIbFe and is the first step of the
        /// TrackComparer constructor.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void Initialize()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }
    }
}

namespace ChunkModels
{
    using System;
    
    using System.IO;
    using System.Runtime.CompilerServices;
    using System.Text;
    using SharePodLib;
    using WlpseNl2ueLvYxHu8LI;
    using ResourceStrings;

    /// <summary>
    /// A chunk laid out as header, then byteLength, encoding and an unknown int, then the encoded
    /// text, then paddingLength bytes. PrepareText chooses the padding so that text plus padding is
    /// a multiple of 4.
    /// </summary>
    internal class StringChunk : ChunkCore.DataElementBase
    {
        private byte unknownFlag;
        /// <summary>
        /// Count of bytes after the text, from 0 to 3. Read takes it from the header, and
        /// PrepareText recomputes it whenever non-empty text is set.
        /// </summary>
        private byte paddingLength;
        private int unknownValue;
        /// <summary>
        /// Selects the encoding that ActiveEncoding uses, both for decoding in Read and for
        /// encoding in Write and PrepareText.
        /// </summary>
        private TextEncoding textEncoding;
        private int stringUnknown;
        /// <summary>
        /// The decoded text without its trailing NUL characters.
        /// </summary>
        private string text;
        /// <summary>
        /// Encoded size of the text in bytes. ComputeLength uses this stored value, not a fresh
        /// encoding.
        /// </summary>
        private int byteLength;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod a, BinaryReader b)
        {
            // When vLN4BZIRx(4552) returns true, Read consumes nothing and the reader position
            // does not move.
            if (StringTable.vLN4BZIRx(4552))
                return;

            GetStreamPosition(b.BaseStream);
            // The field order here must match Write exactly. Identifier through unknownValue take
            // 4+4+4+2+1+1+4+4 = 24 bytes, the same header size Setup uses.
            _identifier = b.ReadChars(4);
            _headerSize = ReadInt32Value(b);
            // Runs after only the identifier and header size have been read, before any later
            // field is consumed.
            ValidateHeader(StringTable.fPWJxQAdM(521322));
            _sectionSize = b.ReadInt32();
            // dvz is read as 16 bits, and Write casts it back to ushort so that it takes the same
            // two bytes.
            dvz = b.ReadUInt16();
            unknownFlag = b.ReadByte();
            paddingLength = b.ReadByte();
            qpuiFQjIg = ReadInt32Value(b);
            unknownValue = b.ReadInt32();
            // Sits between unknownValue and byteLength. Whatever header bytes it consumes occupy
            // the place where Write emits _unusedHeader.
            ReadToHeaderEnd(b);
            // This field, the encoding and stringUnknown make up the 12 bytes that ComputeLength
            // adds after the header.
            byteLength = ReadInt32Value(b);
            // The encoding must be stored before ActiveEncoding decodes the bytes below.
            textEncoding = (TextEncoding)b.ReadInt32();
            stringUnknown = b.ReadInt32();
            // BinaryReader.ReadBytes returns fewer than byteLength bytes if the stream ends early.
            byte[] bytes = (byte[])ReadBytesValue(b, byteLength);
            string decoded = ActiveEncoding.GetString(bytes);
            char[] trimChars = new char[1];
            trimChars[0] = ToChar(0);
            // Trailing NULs are stripped, but byteLength still counts them until PrepareText runs.
            // For example, UTF-8 bytes "AB\0\0" leave text as "AB" with byteLength 4.
            text = decoded.TrimEnd(trimChars);
            // The padding is passed over with Seek, not read, so the underlying stream must
            // support seeking.
            b.BaseStream.Seek(paddingLength, System.IO.SeekOrigin.Current);
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter a)
        {
            // Write does nothing when vLN4BZIRx(4556) returns false, the opposite sense from the
            // check in Read.
            if (!StringTable.vLN4BZIRx(4556))
                return;

            // The section size comes from the stored byteLength and paddingLength. It agrees with
            // the bytes written only if PrepareText or Read set those fields for the current text
            // and encoding.
            _sectionSize = ComputeLength();
            // The text is encoded at write time with the current ActiveEncoding.
            byte[] bytes = (byte[])EncodeText(ActiveEncoding, text);
            WriteChars(a, _identifier);
            a.Write(_headerSize);
            WriteInt322(a, _sectionSize);
            // dvz is cast to ushort, matching the ReadUInt16 in Read.
            a.Write((ushort)dvz);
            WriteByte(a, unknownFlag);
            a.Write(paddingLength);
            a.Write(qpuiFQjIg);
            WriteInt322(a, unknownValue);
            // These header bytes pad the header out to _headerSize. Their array length comes from
            // Setup or InitializeWithText as _headerSize - _requiredHeaderSize.
            WriteBytes(a, _unusedHeader);
            // The length field takes the actual encoded byte count, whereas _sectionSize above
            // used the stored byteLength.
            a.Write(bytes.Length);
            WriteInt322(a, (int)textEncoding);
            a.Write(stringUnknown);
            a.Write(bytes);
            ((Stream)GetWriterStream(a)).Seek(paddingLength, System.IO.SeekOrigin.Current);
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int ComputeLength()
        {
            // Header, the 12-byte length/encoding block, text and padding. With a 24-byte header,
            // 6 text bytes and 2 padding bytes the result is 24+12+6+2 = 44.
            return _headerSize + 12 + byteLength + paddingLength;
        }
        
        public override string Data
        {
            // Returns the stored text, which has no trailing NULs after Read.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return text;
            }
            // The value must not be null, because StartsWith is called on it directly.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            set
            {
                // A value that already has the prefix is stored unchanged; any other gets it added.
                // Either way byteLength and the padding are recomputed from the stored text.
                if (value.StartsWith(StringTable.fPWJxQAdM(521334)))
                {
                    PrepareText(value);
                    return;
                }
                PrepareText(StringTable.fPWJxQAdM(521340) + value);
            }
        }
        
        /// <summary>
        /// Stores the text, then derives byteLength and paddingLength from its encoded form using
        /// the current textEncoding. The encoding should therefore be set before this is called.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void PrepareText(string a)
        {
            byte[] bytes;
            text = a;
            // Null or empty text returns early, so byteLength and paddingLength keep their
            // previous values.
            if (string.IsNullOrEmpty(text))
                return;
            bytes = ActiveEncoding.GetBytes(text);
            byteLength = bytes.Length;
            // For 6 bytes this gives 4 - 2 = 2 padding. For 8 bytes it gives 4, which the next
            // step turns into 0.
            paddingLength = System.Convert.ToByte(4 - (bytes.Length % 4));
            // Any result below 4 is kept. Exactly 4 means the text is already aligned.
            if (paddingLength != 4)
                return;
            paddingLength = 0;
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void InitializeWithText(string a)
        {
            // _headerSize must already be set and be no smaller than _requiredHeaderSize,
            // otherwise the negative array size throws OverflowException.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            // SetDataValue goes through the virtual Data setter, so the prefix rule applies here,
            // unlike in Setup.
            SetDataValue(this, a);
        }
        
        /// <summary>
        /// Builds a chunk from scratch with a 24-byte header, with dvz taken from e and the
        /// encoding from f.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void Setup(IPod a, string b, int e, TextEncoding f)
        {
            _iPod = a;
            _identifier = StringTable.fPWJxQAdM(521346).ToCharArray();
            _headerSize = 24;
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            dvz = e;
            textEncoding = f;
            // Calls PrepareText directly, so b is stored without the prefix that the Data setter
            // would add. It also runs after textEncoding is assigned, so byteLength is computed
            // with f.
            PrepareText(b);
        }
        
        private System.Text.Encoding ActiveEncoding
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                // UTF16 maps to the little-endian Unicode encoding and ISO88591 to Latin-1 (code
                // page 28591). Any other value falls back to UTF8.
                if (textEncoding == TextEncoding.UTF16)
                    return System.Text.Encoding.Unicode;
                // Code page 28591 is requested through Encoding.GetEncoding each time the property
                // is read.
                if (textEncoding == TextEncoding.ISO88591)
                    return System.Text.Encoding.GetEncoding(28591);
                return System.Text.Encoding.UTF8;
            }
        }
        
        /// <summary>
        /// Forwards to Bootstrap2.StartupHelper.h5yx5uizhIbFe.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue()
        {
            return true;
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse()
        {
            return false;
        }
        
        /// <summary>
        /// Casts to Stream and returns its Position. A non-Stream argument throws
        /// InvalidCastException.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static long GetStreamPosition(object a)
        {
            return ((System.IO.Stream)a).Position;
        }

        /// <summary>
        /// Reads one little-endian Int32 and advances the reader by 4 bytes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int ReadInt32Value(object a)
        {
            return ((System.IO.BinaryReader)a).ReadInt32();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static object ReadBytesValue(object a, int b)
        {
            return ((System.IO.BinaryReader)a).ReadBytes(b);
        }

        /// <summary>
        /// Convert.ToChar turns 0 into the NUL character that Read trims.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static char ToChar(int a)
        {
            return System.Convert.ToChar(a);
        }

        /// <summary>
        /// Casts a to Encoding and b to string, then returns the encoded bytes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static object EncodeText(object a, object b)
        {
            return ((System.Text.Encoding)a).GetBytes((string)b);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void WriteChars(object a, object b)
        {
            ((System.IO.BinaryWriter)a).Write((char[])b);
        }
        
        /// <summary>
        /// Writes b as four little-endian bytes.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void WriteInt322(object a, int b)
        {
            ((System.IO.BinaryWriter)a).Write(b);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void WriteByte(object a, byte b)
        {
            ((System.IO.BinaryWriter)a).Write(b);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void WriteBytes(object a, object b)
        {
            ((System.IO.BinaryWriter)a).Write((byte[])b);
        }

        /// <summary>
        /// Returns the writer's underlying stream so that Write can seek past the padding.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static object GetWriterStream(object a)
        {
            return ((System.IO.BinaryWriter)a).BaseStream;
        }
        
        /// <summary>
        /// Assigns through the base type's Data property, so the override in StringChunk is the one
        /// that runs.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void SetDataValue(object a, object b)
        {
            ((ChunkCore.DataElementBase)a).Data = (string)b;
        }
    }
}

namespace ChunkExtensions
{
    using ChunkModels;
    
    /// <summary>
    /// Adds no fields. Its constructor runs after StringChunk's implicit base constructor and then
    /// calls Bootstrap2.StartupHelper.h5yx5uizhIbFe.
    /// </summary>
    internal class ExtendedStringChunk : StringChunk
    {

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public ExtendedStringChunk()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue5()
        {
            return true;
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse5()
        {
            return false;
        }
    }
}

namespace RecordCore
{
    /// <summary>
    /// Base for the record classes. Label and Index are public fields with no validation.
    /// </summary>
    internal class RecordBase
    {
        public string Label;

        
        public int Index;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse()
        {
            return false;
        }
    }
}

namespace RecordVariants
{
    using RecordCore;
    
    /// <summary>
    /// Adds no instance members to RecordBase.
    /// </summary>
    internal class EmptyRecord : RecordBase
    {

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue2()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse2()
        {
            return false;
        }
    }
}

namespace RecordModels
{
    using RecordCore;
    
    /// <summary>
    /// Holds a kind byte and a payload. Nothing in this code ties PayloadSize to Payload.Length.
    /// </summary>
    internal class BinaryRecord : RecordBase
    {
        public byte Kind;

        
        public byte[] Payload;

        
        public int PayloadSize;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public BinaryRecord()
        {
            // The constructors of TrackListRecord, SampleLengthRecord, IntListRecord and
            // IntListHolder all pass through this one, since it is their base constructor.
            StaticInit();
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue3()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse3()
        {
            return false;
        }
    }
}

namespace TrackListModels
{
    using RecordModels;
    
    /// <summary>
    /// A BinaryRecord that also carries a list of SampleEntry values.
    /// </summary>
    internal class TrackListRecord : BinaryRecord
    {
        /// <summary>
        /// Null until assigned, because no constructor here creates the list.
        /// </summary>
        public System.Collections.Generic.List<SampleModels.SampleEntry> Entries;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue4()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse4()
        {
            return false;
        }
    }
}

namespace SampleLengths
{
    using RecordModels;
    
    internal class SampleLengthRecord : BinaryRecord
    {
        /// <summary>
        /// Null until assigned. The SampleLength items come from the iTunesDB parser library.
        /// </summary>
        public System.Collections.Generic.List<SharePodLib.Parsers.iTunesDB.SampleLength> Lengths;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit4()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue8()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse8()
        {
            return false;
        }
    }
}

namespace IntRecords
{
    using RecordModels;
    
    internal class IntListRecord : BinaryRecord
    {
        /// <summary>
        /// A single int kept separately from Numbers. No code here keeps the two in step.
        /// </summary>
        public int Number;

        
        public System.Collections.Generic.List<int> Numbers;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit2()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue6()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse6()
        {
            return false;
        }
    }
}

namespace IntListModels
{
    using RecordModels;
    
    internal class IntListHolder : BinaryRecord
    {
        /// <summary>
        /// Null until assigned.
        /// </summary>
        public System.Collections.Generic.List<int> Values;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit3()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue7()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse7()
        {
            return false;
        }
    }
}

namespace SampleModels
{
    internal partial class SampleEntry
    {
        /// <summary>
        /// Plain public fields with no range checks, so negative values are accepted as they are.
        /// </summary>
        public int Offset;

        
        public int Size;

        
        public int Timestamp;

        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public SampleEntry()
        {
            // StaticInit runs before the new instance is passed to BKmiRtdwXcuOGs8hc5O9.
            StaticInit();
            BKmiRtdwXcuOGs8hc5O9(this);
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void StaticInit()
        {
            Bootstrap2.StartupHelper.h5yx5uizhIbFe();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsTrue()
        {
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static bool IsFalse()
        {
            return false;
        }
    }
}
