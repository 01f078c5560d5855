/*
 * Reads and writes a fixed binary section header: a four-character identifier, then five 32-bit
 * integers for header size, section size, record count, data offset and trailer length. Write
 * emits the fields in Read's order but recomputes the section size from the element's current
 * length instead of keeping the value read. CopyFrom transfers every numeric field but leaves the
 * identifier untouched. The object-typed static helpers are thin casting wrappers used by these
 * three methods.
 */
using SharePodLib;
using System.IO;
using SharePodLib.Parsers;

namespace SharePodLib.Headers
{
  internal class SectionHeader : BaseDatabaseElement
  {
    protected int recordCount;
    protected int dataOffset;
    protected int trailerLength;

    internal int HeaderSize
    {
      get { return this._headerSize; }
    }

    internal int SectionSize
    {
      get { return this._sectionSize; }
    }

    internal int DataOffset
    {
      get { return this.dataOffset; }
    }

    internal int TrailerLength
    {
      get { return this.trailerLength; }
    }

    public int RecordCount
    {
      get { return this.recordCount; }
      set { this.recordCount = value; }
    }

    internal override void Read(IPod a, BinaryReader b)
    {
      // Base reading runs first, and the header fields are then read from wherever the reader
      // stands.
      base.Read(a, b);
      // ConditionTrue always returns true, so the identifier and header size are always read.
      if (SectionHeader.ConditionTrue())
      {
        this._identifier = b.ReadChars(4);
        this._headerSize = b.ReadInt32();
        this.ValidateHeader(ResourceStrings.StringTable.fPWJxQAdM(481304));
      }
      this._sectionSize = b.ReadInt32();
      this.recordCount = b.ReadInt32();
      this.dataOffset = b.ReadInt32();
      this.trailerLength = b.ReadInt32();
    }

    internal override void Write(BinaryWriter a)
    {
      // Refreshing the size before writing makes the written section size match the element's
      // current length, so changes made since Read show up in the output.
      this._sectionSize = SectionHeader.GetElementLength((object) this);
      SectionHeader.WriteIdentifier((object) a, (object) this._identifier);
      if (SectionHeader.ConditionTrue())
        a.Write(this._headerSize);
      SectionHeader.WriteInt32((object) a, this._sectionSize);
      a.Write(this.recordCount);
      a.Write(this.dataOffset);
      a.Write(this.trailerLength);
    }

    /// <summary>
    /// Copies header size, section size, data offset, trailer length and record count from another
    /// header; the identifier is not copied.
    /// </summary>
    internal void CopyFrom(SectionHeader a)
    {
      this._headerSize = a.HeaderSize;
      if (SectionHeader.ConditionTrue())
      {
        this._sectionSize = SectionHeader.GetSectionSize((object) a);
        this.dataOffset = SectionHeader.GetDataOffset((object) a);
        this.trailerLength = SectionHeader.GetTrailerLength((object) a);
      }
      this.recordCount = a.RecordCount;
    }

    internal static bool ConditionTrue()
    {
      return true;
    }

    internal static bool ConditionFalse()
    {
      return false;
    }

    internal static void InitializeStub()
    {
      Bootstrap2.StartupHelper.h5yx5uizhIbFe();
    }

    internal static int GetElementLength(object a)
    {
      return ((BaseDatabaseElement) a).Pm7WrqOLqC();
    }

    internal static void WriteIdentifier(object a, object b)
    {
      ((BinaryWriter) a).Write((char[]) b);
    }

    internal static void WriteInt32(object a, int b)
    {
      ((BinaryWriter) a).Write(b);
    }

    internal static int GetSectionSize(object a)
    {
      return ((SectionHeader) a).SectionSize;
    }

    internal static int GetDataOffset(object a)
    {
      return ((SectionHeader) a).DataOffset;
    }

    internal static int GetTrailerLength(object a)
    {
      return ((SectionHeader) a).TrailerLength;
    }
  }
}
