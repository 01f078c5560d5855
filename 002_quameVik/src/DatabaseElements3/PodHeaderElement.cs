/*
 * Parses and emits one section header in a binary stream, then delegates the section body to a
 * child element picked by the header's kind value. Read consumes the identifier, header size,
 * section size and kind in a fixed order, then builds the child and lets it read on from the same
 * reader position. Write mirrors that field order and recomputes the section size from the child
 * before writing anything. The static helpers each wrap a single reader or writer call.
 */
using System.IO;
using System.Windows.Forms;

using SharePodLib.Parsers;
using SharePodLib;
using System.Data.SQLite;

namespace DatabaseElements3
{
    class PodHeaderElement : BaseDatabaseElement
    {
        /// <summary>
        /// Kind read from the stream; it decides which child type Read creates and is written back
        /// unchanged.
        /// </summary>
        protected ZAvTWeDN7bbD1djObHN.SectionKind sectionKind;

        /// <summary>
        /// Null until Read reaches the switch, so Write, CalculateSize and GetChildElement depend
        /// on Read having run first.
        /// </summary>
        protected BaseDatabaseElement childElement;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal int GetHeaderSize() { return this._headerSize; }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal int GetSectionSize() { return this._sectionSize; }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal ZAvTWeDN7bbD1djObHN.SectionKind GetSectionKind() { return this.sectionKind; }


        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod a, BinaryReader b)
        {
            // If this check returns false, Read returns before consuming any bytes, leaving the
            // child null.
            if (!ResourceStrings.StringTable.vLN4BZIRx(4772))
            {
                return;
            }

            base.Read(a, b);
            this._identifier = b.ReadChars(4);
            this._headerSize = b.ReadInt32();
            base.ValidateHeader(ResourceStrings.StringTable.fPWJxQAdM(528390));
            // Read from the stream here but not checked; Write replaces it with the child's
            // computed size.
            this._sectionSize = PodHeaderElement.ReadSectionSize(b);
            this.sectionKind = (ZAvTWeDN7bbD1djObHN.SectionKind) b.ReadInt32();
            base.ReadToHeaderEnd(b);

            // Subtracting one maps kind 1 to case 0, 2 to case 1 and 3 to case 2; a kind of 0, a
            // negative value or 4 and above falls to the payload default.
            switch ((int) this.sectionKind - 1)
            {
                case 0:
                    this.childElement = new App.Storage.Images.ArtworkElement(this);
                    break;
                case 1:
                    this.childElement = new DatabaseElements2.AlbumArtworkElement(this);
                    break;
                case 2:
                    this.childElement = new PodSync.Containers.ContainerElement(this);
                    break;
                default:
                    this.childElement = new SharePodLib.Payloads.PayloadElement(this);
                    break;
            }
            // The child reads from where the header ended, so the header fields must be consumed
            // first.
            this.childElement.Read(a, b);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter a)
        {
            // Computed before any bytes are written because the size precedes the child in the
            // output; it is the child's size alone, with no header bytes added.
            this._sectionSize = PodHeaderElement.GetElementSize(this);
            a.Write(this._identifier);
            PodHeaderElement.WriteHeaderSize(a, this._headerSize);
            a.Write(this._sectionSize);
            a.Write((int) this.sectionKind);
            a.Write(this._unusedHeader);
            this.childElement.Write(a);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int CalculateSize()
        {
            // Counts only the child, not this header's own fields.
            return this.childElement.CalculateSize();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public BaseDatabaseElement GetChildElement()
        {
            return this.childElement;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int ReadSectionSize(object a)
        {
            return ((BinaryReader) a).ReadInt32();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int GetElementSize(object a)
        {
            return ((BaseDatabaseElement) a).CalculateSize();
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void WriteHeaderSize(object a, int b)
        {
            ((BinaryWriter) a).Write(b);
        }
    }
}
