/*
 * Writes an icon image in BMP form to a stream: the header, then the palette copied as raw bytes,
 * then the pixel data, then the mask data, in that order.
 */
using System.Drawing.IconLib;
using System.Runtime.InteropServices;

namespace IconWriters
{
    [Metadata.Credit("Doe, Jane")]
    internal class BmpIconWriter : IconImageBase
    {
        public BmpIconWriter()
            : base()
        {
        }


        public override IconImageFormat IconImageFormat
        {
            get { return IconImageFormat.BMP; }
        }


        public override unsafe void Write(System.IO.Stream sourceStream)
        {
            IconDataWriter.WriteHeader(sourceStream);

            // The palette byte count is the color count times the size of one color entry.
            byte[] buffer = new byte[(ColorsInPalette * sizeof(BinaryLayout.ColorBytes))];

            // Pinning stops the garbage collector from moving the palette during the raw copy; the
            // handle is freed right after.
            GCHandle handle = GCHandle.Alloc(m_palette, GCHandleType.Pinned);
            Marshal.Copy(handle.AddrOfPinnedObject(), buffer, 0, buffer.Length);
            handle.Free();

            sourceStream.Write(buffer, 0, buffer.Length);
            sourceStream.Write(m_imageData, 0, m_imageData.Length);
            sourceStream.Write(this.m_maskData, 0, m_maskData.Length);
        }
    }
}
