using System;
using System.Drawing;
using System.IO;
using BinaryLayout;
using BitmapInfos;
using IconWriters;
using Xunit;

public class IconWriterTests
{
    [Fact]
    public void BmpImageWritesAnIconThatLoads()
    {
        // A 16 x 16 image of 4 bits a pixel, every pixel palette entry 1 (red), fully opaque.
        BmpIconWriter image = new BmpIconWriter();
        image.IconDataWriter = new BitmapInfoHeader { Size = 40, Width = 16, Height = 32, Planes = 1, BitCount = 4, SizeImage = 128 + 64 };
        image.m_palette = new ColorBytes[16];
        image.m_palette[1].SetColor(255, 0, 0);
        image.m_imageData = new byte[16 * 8];
        for (int i = 0; i < image.m_imageData.Length; i++)
        {
            image.m_imageData[i] = 0x11;
        }
        image.m_maskData = new byte[16 * 4];

        string path = Path.Combine(Path.GetTempPath(), "bmpicon-" + Guid.NewGuid().ToString("N") + ".ico");
        try
        {
            using (FileStream file = File.Create(path))
            {
                BinaryWriter directory = new BinaryWriter(file);
                directory.Write((ushort)0);
                directory.Write((ushort)1);
                directory.Write((ushort)1);
                directory.Write(new byte[] { 16, 16, 16, 0 });
                directory.Write((ushort)1);
                directory.Write((ushort)4);
                directory.Write(40 + 64 + 128 + 64);
                directory.Write(22);
                directory.Flush();
                image.Write(file);
            }

            Assert.Equal(22 + 40 + 64 + 128 + 64, new FileInfo(path).Length);
            using (Icon icon = new Icon(path))
            using (Bitmap bitmap = icon.ToBitmap())
            {
                Assert.Equal(16, bitmap.Width);
                Assert.Equal(Color.FromArgb(255, 255, 0, 0).ToArgb(), bitmap.GetPixel(8, 8).ToArgb());
            }
        }
        finally
        {
            File.Delete(path);
        }
    }
}
