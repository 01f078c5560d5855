/*
 * Handles a section that stores a 4-byte revision and then an optional raw byte payload after the
 * base section header. Read takes the payload as all bytes left in the section, and ComputeLength
 * adds header, revision and payload length so it matches what Write emits.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Headers;
#nullable enable
namespace PodFormat.Sections
{
    internal class PodDataSection : SectionHeader
    {
        private byte[]? payload;
        protected int revisionValue;

        public int GetRevision()
        {
            return revisionValue;
        }

        public void SetRevision(int a) => this.revisionValue = a;

        internal override void Read(IPod pod, BinaryReader reader)
        {
            // When the section is only a header, nothing is read, so the revision keeps its value
            // and the payload stays null.
            if (_sectionSize != _headerSize)
            {
                this.revisionValue = reader.ReadInt32();
                // The payload takes the bytes left after the header and revision; a 40-byte
                // section with a 20-byte header gives 16 bytes.
                this.payload = (byte[])ReadBytesFromReader((object)reader, _sectionSize - (_headerSize + 4));
            }
        }

        public void AllocatePayload() => this.payload = new byte[16];

        internal override void Write(BinaryWriter writer)
        {
            _ = writer.BaseStream.Position;
            base.Write(writer);
            // The revision is written even without a payload, which is why ComputeLength always
            // counts its 4 bytes.
            writer.Write(this.revisionValue);
            if (this.payload is not null)
            {
                WriteBytesToWriter((object)writer, (object)this.payload);
            }
        }

        internal override int ComputeLength()
        {
            int length = _headerSize + 4;
            if (this.payload is not null)
            {
                length += this.payload.Length;
            }
            return length;
        }

        internal static object ReadBytesFromReader(object a, int b) => ((BinaryReader)a).ReadBytes(b);

        internal static void WriteBytesToWriter(object a, object b) => ((BinaryWriter)a).Write((byte[])b);
    }
}
