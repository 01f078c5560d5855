using System.IO;
using BinaryLayout;
using BitmapInfos;

namespace System.Drawing.IconLib
{
    /// <summary>How an icon image is stored in the file.</summary>
    internal enum IconImageFormat
    {
        BMP,
    }

    /// <summary>
    /// One image of an icon: its BMP header, palette, colour rows and mask rows. The encoder that
    /// derives from it writes them in its own format.
    /// </summary>
    internal abstract class IconImageBase
    {
        /// <summary>The image's BMP header; it writes itself first.</summary>
        protected internal BitmapInfoHeader IconDataWriter;

        protected internal ColorBytes[] m_palette;

        protected internal byte[] m_imageData;

        protected internal byte[] m_maskData;

        public abstract IconImageFormat IconImageFormat { get; }

        /// <summary>Palette entries of the image: those the header names, else 2^bits up to 8 bits, else none.</summary>
        public int ColorsInPalette
        {
            get
            {
                if (IconDataWriter.ClrUsed != 0)
                {
                    return (int)IconDataWriter.ClrUsed;
                }
                return IconDataWriter.BitCount <= 8 ? 1 << IconDataWriter.BitCount : 0;
            }
        }

        public abstract void Write(Stream stream);
    }
}
