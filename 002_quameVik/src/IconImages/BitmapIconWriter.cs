/*
 * Writes an icon image in BMP form to a stream, always in the same order. HeaderWriters.vo writes
 * first, then the palette bytes copied out of bOxLHR4V0, then the contents of wz and of p5eTfSsS5.
 */
using System.IO;
using System.Runtime.InteropServices;
using Attributes;
using IconFormats;
using Palettes;

namespace IconImages
{
    [AuthorAttribute("Doe, Jordan")]
    internal class BitmapIconWriter : IconWriterBase
    {
        public override System.Drawing.IconLib.IconImageFormat IconImageFormat
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
            get
            {
                return System.Drawing.IconLib.IconImageFormat.BMP;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public BitmapIconWriter()
        {
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override unsafe void Write(Stream stream)
        {
            new BinaryReader(stream);
            HeaderWriters.vo(stream);
            // The palette size is ColorsInPalette times the unmanaged size of PaletteEntry; if
            // each entry were 4 bytes, 16 entries would need 64 bytes.
            byte[] paletteBytes = new byte[ColorsInPalette * sizeof(PaletteEntry)];
            // Pinning stops the garbage collector from moving the array while its raw bytes are
            // copied out by address.
            GCHandle paletteHandle = GCHandle.Alloc(bOxLHR4V0, GCHandleType.Pinned);
            Marshal.Copy(paletteHandle.AddrOfPinnedObject(), paletteBytes, 0, paletteBytes.Length);
            paletteHandle.Free();
            stream.Write(paletteBytes, 0, paletteBytes.Length);
            stream.Write(wz, 0, wz.Length);
            stream.Write(p5eTfSsS5, 0, p5eTfSsS5.Length);
        }
    }
}
