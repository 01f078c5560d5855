using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.Runtime.InteropServices;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// Reads the PNG files of iPhone apps. Xcode stores an app's PNGs "crushed": a CgBI chunk
    /// first, the pixels as premultiplied BGRA, the image data deflated without a zlib header.
    /// Other image files are read as they are.
    /// </summary>
    public static class iPhonePNG
    {
        /// <summary>The picture in the file; null when it cannot be read.</summary>
        public static Image ImageFromFile(string path)
        {
            try
            {
                byte[] data = File.ReadAllBytes(path);
                if (data.Length > 16 && ChunkType(data, 8) == "CgBI")
                {
                    return ReadCrushed(data);
                }
                using (MemoryStream stream = new MemoryStream(data))
                using (Image image = Image.FromStream(stream))
                {
                    return new Bitmap(image);
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.Message, "iPhonePNG.ImageFromFile " + path);
                return null;
            }
        }

        private static string ChunkType(byte[] data, int offset)
        {
            return System.Text.Encoding.ASCII.GetString(data, offset + 4, 4);
        }

        private static int ReadInt(byte[] data, int offset)
        {
            return data[offset] << 24 | data[offset + 1] << 16 | data[offset + 2] << 8 | data[offset + 3];
        }

        /// <summary>A crushed PNG of 8-bit RGBA rows, not interlaced (the form Xcode writes).</summary>
        private static Image ReadCrushed(byte[] data)
        {
            int width = 0, height = 0;
            MemoryStream compressed = new MemoryStream();
            for (int offset = 8; offset + 8 <= data.Length; offset += ReadInt(data, offset) + 12)
            {
                string type = ChunkType(data, offset);
                if (type == "IHDR")
                {
                    width = ReadInt(data, offset + 8);
                    height = ReadInt(data, offset + 12);
                }
                else if (type == "IDAT")
                {
                    compressed.Write(data, offset + 8, ReadInt(data, offset));
                }
            }
            int stride = width * 4;
            byte[] rows = new byte[(stride + 1) * height];
            compressed.Position = 0;
            using (DeflateStream inflater = new DeflateStream(compressed, CompressionMode.Decompress))
            {
                for (int read = 0, n; read < rows.Length && (n = inflater.Read(rows, read, rows.Length - read)) > 0; read += n)
                {
                }
            }
            byte[] pixels = new byte[stride * height];
            for (int y = 0; y < height; y++)
            {
                Unfilter(rows[y * (stride + 1)], rows, y * (stride + 1) + 1, pixels, y * stride, stride);
            }
            // Premultiplied BGRA is the memory layout of a 32bppPArgb bitmap.
            Bitmap bitmap = new Bitmap(width, height, PixelFormat.Format32bppPArgb);
            BitmapData locked = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format32bppPArgb);
            for (int y = 0; y < height; y++)
            {
                Marshal.Copy(pixels, y * stride, locked.Scan0 + y * locked.Stride, stride);
            }
            bitmap.UnlockBits(locked);
            return bitmap;
        }

        /// <summary>Undoes PNG's per-row filter (none, sub, up, average, Paeth) for 4 bytes a pixel.</summary>
        private static void Unfilter(byte filter, byte[] source, int from, byte[] pixels, int to, int stride)
        {
            for (int i = 0; i < stride; i++)
            {
                int left = i >= 4 ? pixels[to + i - 4] : 0;
                int up = to >= stride ? pixels[to + i - stride] : 0;
                int upLeft = i >= 4 && to >= stride ? pixels[to + i - stride - 4] : 0;
                int predictor = 0;
                switch (filter)
                {
                    case 1: predictor = left; break;
                    case 2: predictor = up; break;
                    case 3: predictor = (left + up) / 2; break;
                    case 4:
                        int p = left + up - upLeft;
                        int pa = Math.Abs(p - left), pb = Math.Abs(p - up), pc = Math.Abs(p - upLeft);
                        predictor = pa <= pb && pa <= pc ? left : pb <= pc ? up : upLeft;
                        break;
                }
                pixels[to + i] = (byte)(source[from + i] + predictor);
            }
        }
    }
}
