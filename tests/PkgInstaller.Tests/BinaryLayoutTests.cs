using System.IO;
using Groups;
using Items;
using Resources;
using StreamReading;
using Xunit;

public class BinaryLayoutTests
{
    [Fact]
    public void IconGroupWrittenAndReadBack()
    {
        ResourceGroup group = new ResourceGroup(0, 1, 2);
        group.Items = new[]
        {
            new ResourceItem { Tag = 16, Channel = 16, Width = 1, Height = 32, Address = 1128, Size = 1 },
            new ResourceItem { Tag = 32, Channel = 32, Width = 1, Height = 32, Address = 4264, Size = 2 },
        };
        MemoryStream stream = new MemoryStream();
        group.Write3(stream);

        Assert.Equal(group.GetByteSize(), stream.Length);
        stream.Position = 0;
        ResourceGroup read = new ResourceGroup(stream);
        Assert.Equal(2, read.ItemCount);
        Assert.Equal(group.Items, read.Items);
    }

    [Fact]
    public void ResourceTableWithoutFlagsWrittenBackAsItWasRead()
    {
        ResourceTable table = new ResourceTable(new MemoryStream(new byte[2]));
        MemoryStream stream = new MemoryStream();
        table.Write2(stream);

        Assert.Equal(new byte[2], stream.ToArray());
    }

    [Fact]
    public void DosHeaderOfARealProgramPointsAtItsPeSignature()
    {
        using (FileStream file = File.OpenRead(typeof(FileHeader).Assembly.Location))
        {
            FileHeader header = new FileHeader(file);

            Assert.Equal(0x5A4D, header.Signature);
            file.Position = header.Crc;
            Assert.Equal(0x00004550u, new BinaryReader(file).ReadUInt32());
        }
    }
}
