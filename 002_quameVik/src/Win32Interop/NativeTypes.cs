using System;
using System.IO;
using System.Runtime.InteropServices;

namespace BitmapInfos
{
    /// <summary>
    /// The Win32 BITMAPINFOHEADER: 40 bytes that open every BMP image inside an icon file. An icon
    /// image stores twice its height here, the colour rows followed by the mask rows.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    internal struct BitmapInfoHeader
    {
        public uint Size;
        public int Width;
        public int Height;
        public ushort Planes;
        public ushort BitCount;
        public uint Compression;
        public uint SizeImage;
        public int XPelsPerMeter;
        public int YPelsPerMeter;
        public uint ClrUsed;
        public uint ClrImportant;

        public void WriteHeader(Stream stream)
        {
            BinaryWriter writer = new BinaryWriter(stream);
            writer.Write(Size);
            writer.Write(Width);
            writer.Write(Height);
            writer.Write(Planes);
            writer.Write(BitCount);
            writer.Write(Compression);
            writer.Write(SizeImage);
            writer.Write(XPelsPerMeter);
            writer.Write(YPelsPerMeter);
            writer.Write(ClrUsed);
            writer.Write(ClrImportant);
            writer.Flush();
        }
    }
}

namespace IconInfos
{
    /// <summary>The Win32 ICONINFO filled by GetIconInfo.</summary>
    [StructLayout(LayoutKind.Sequential)]
    internal struct IconInfo
    {
        [MarshalAs(UnmanagedType.Bool)]
        public bool IsIcon;
        public int HotspotX;
        public int HotspotY;
        public IntPtr MaskBitmap;
        public IntPtr ColorBitmap;
    }
}

namespace LoadLibraries
{
    /// <summary>The Win32 LoadLibraryEx flags; callers pass the Win32 values.</summary>
    [Flags]
    internal enum LoadLibraryFlags : uint
    {
    }
}

namespace RasterOperations
{
    /// <summary>The Win32 raster operation codes of BitBlt; callers pass the Win32 values.</summary>
    internal enum RasterOperation : uint
    {
    }
}
