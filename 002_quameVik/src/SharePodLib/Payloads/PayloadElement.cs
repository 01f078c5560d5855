/*
 * Holds a section's body as an opaque byte array, sized from its companion header element. Read
 * must run before Write, because data stays null until then and BinaryWriter.Write throws on a
 * null array.
 */
using SharePodLib.Parsers;

namespace SharePodLib.Payloads
{
  internal class PayloadElement : BaseDatabaseElement
  {
    private DatabaseElements3.PodHeaderElement header;
    private byte[] data;

    internal PayloadElement(DatabaseElements3.PodHeaderElement header)
    {
      this.header = header;
    }

    internal override void Read(SharePodLib.IPod a, System.IO.BinaryReader b)
    {
      int length = 0;
      if (PayloadElement.IsEnabled())
        base.Read(a, b);
      // Body length is section size minus header size, e.g. 200 - 12 reads 188 bytes; a negative
      // result makes ReadBytes throw, and a short stream returns fewer bytes.
      length = this.header.GetSectionSize() - this.header.GetHeaderSize();
      this.data = (byte[]) PayloadElement.ReadBytesObject((object) b, length);
    }

    internal override void Write(System.IO.BinaryWriter a)
    {
      a.Write(this.data);
    }

    internal override int Pm7WrqOLqC()
    {
      return PayloadElement.GetLengthOf((object) this.header);
    }

    internal static bool IsEnabled()
    {
      return true;
    }

    internal static bool IsDisabled()
    {
      return false;
    }

    internal static object ReadBytesObject(object a, int b)
    {
      return (object) ((System.IO.BinaryReader) a).ReadBytes(b);
    }

    internal static int GetLengthOf(object a)
    {
      return ((DatabaseElements3.PodHeaderElement) a).GetSectionSize();
    }
  }
}
