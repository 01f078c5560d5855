/*
 * Keeps the bytes that follow a record's parsed content so they can be written back unchanged.
 * Read runs base.Read and then takes the bytes from the rubnRBotf position up to pRFAhKGF4, and
 * Write emits that array as it is.
 */
using System.IO;
using j;
using SharePodLib;
using SharePodLib.Parsers;

namespace PodStorage;

internal class TrailingDataElement : BaseDatabaseElement
{
    private RecordBuffer recordBuffer;

    private byte[] trailingData;

    internal TrailingDataElement(RecordBuffer recordBuffer)
    {
        this.recordBuffer = recordBuffer;
    }

    internal override void Read(IPod pod, BinaryReader br)
    {
        base.Read(pod, br);
        // The count is taken after base.Read: with pRFAhKGF4 at 100 and rubnRBotf at 60 it reads
        // 40 bytes, and if the stream ends first ReadBytes returns fewer.
        var num = recordBuffer.pRFAhKGF4() - GetPosition(recordBuffer);
        trailingData = br.ReadBytes(num);
    }

    internal override void Write(BinaryWriter bw)
    {
        WriteBytes(bw, trailingData);
    }

    internal override int NKq6kpWa5t()
    {
        return GetLength(recordBuffer);
    }

    internal static int GetPosition(object object_0)
    {
        return ((RecordBuffer)object_0).rubnRBotf();
    }

    internal static void WriteBytes(object object_0, object object_1)
    {
        ((BinaryWriter)object_0).Write((byte[])object_1);
    }

    internal static int GetLength(object object_0)
    {
        return ((RecordBuffer)object_0).pRFAhKGF4();
    }
}
