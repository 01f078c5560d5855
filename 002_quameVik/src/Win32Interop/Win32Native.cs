/*
 * Declares Win32 P/Invoke entry points for editing and reading resources in executable files, for
 * GDI drawing with device contexts and bitmaps, and for icon data, plus three small integer and
 * string helpers. Writing resources runs BeginUpdateResource, then any number of UpdateResource
 * calls, then EndUpdateResource. Reading runs LoadLibrary or LoadLibraryEx, then FindResource,
 * LoadResource, LockResource and SizeofResource, then FreeLibrary. The four UpdateResource
 * declarations share one entry point, as do the four FindResource declarations; they differ only
 * in how the name or type is passed.
 */
using System;
using System.Runtime.InteropServices;
using BitmapInfos;
using IconInfos;
using LoadLibraries;
using BinaryLayout;
using RasterOperations;

namespace Win32Interop
{
    [Metadata.Credit("Doe, Jordan")]
    internal class Win32Native
    {
        [DllImport("kernel32.dll", EntryPoint = "CopyMemory")]
        public unsafe static extern void CopyMemory(void* destination, void* source, int length);

        /// <summary>
        /// SetLastError lets Marshal.GetLastWin32Error report why a call failed. The handle
        /// returned here is the one passed to UpdateResource and EndUpdateResource.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "BeginUpdateResource", SetLastError = true)]
        public static extern IntPtr BeginUpdateResource(string fileName, bool deleteExistingResources);

        /// <summary>
        /// With discard false, all queued changes are committed to the file; with true, they are
        /// thrown away.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "EndUpdateResource", SetLastError = true)]
        public static extern bool EndUpdateResource(IntPtr updateHandle, bool discard);

        /// <summary>
        /// The overloads pass the resource name as a string, a raw pointer, a byte array or a
        /// numeric ID. Null data with a size of zero deletes the resource.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "UpdateResource", SetLastError = true)]
        public static extern bool UpdateResourceByName(IntPtr updateHandle, uint type, string name, ushort language, byte[] data, uint dataSize);

        [DllImport("kernel32.dll", EntryPoint = "UpdateResource", CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern bool UpdateResourceByPointer(IntPtr updateHandle, uint type, IntPtr name, ushort language, byte[] data, uint dataSize);

        [DllImport("kernel32.dll", EntryPoint = "UpdateResource", SetLastError = true)]
        public static extern bool UpdateResourceByteName(IntPtr updateHandle, uint type, byte[] name, ushort language, byte[] data, uint dataSize);

        [DllImport("kernel32.dll", EntryPoint = "UpdateResource", SetLastError = true)]
        public static extern bool UpdateResourceById(IntPtr updateHandle, uint type, uint name, ushort language, byte[] data, uint dataSize);

        /// <summary>
        /// RtlMoveMemory copies length bytes and allows the source and destination to overlap.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "RtlMoveMemory")]
        public unsafe static extern void MoveMemory(ColorBytes* destination, byte* source, int length);

        /// <summary>
        /// Gives the byte size of the resource whose handle FindResource returned.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "SizeofResource", CharSet = CharSet.Auto)]
        public static extern int SizeofResource(IntPtr module, IntPtr resourceInfo);

        [DllImport("kernel32.dll", EntryPoint = "FreeLibrary", CharSet = CharSet.Auto)]
        public static extern int FreeLibrary(IntPtr module);

        /// <summary>
        /// Turns the handle from LoadResource into a pointer to the first byte of the resource
        /// data.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "LockResource", CharSet = CharSet.Auto)]
        public static extern IntPtr LockResource(IntPtr resourceData);

        [DllImport("kernel32.dll", EntryPoint = "LoadResource", CharSet = CharSet.Auto)]
        public static extern IntPtr LoadResource(IntPtr module, IntPtr resourceInfo);

        /// <summary>
        /// The callback returns true to keep enumerating and false to stop, and parameter reaches
        /// it unchanged.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "EnumResourceNames", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern bool EnumResourceNames(IntPtr module, IntPtr type, EnumResourceNameCallback callback, IntPtr parameter);

        /// <summary>
        /// Here the callback returns an int, where nonzero continues the enumeration.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "EnumResourceTypes", SetLastError = true)]
        public static extern bool EnumResourceTypes(IntPtr module, EnumResourceTypeCallback callback, IntPtr parameter);

        [DllImport("kernel32.dll", EntryPoint = "FindResource", CharSet = CharSet.Auto)]
        public static extern IntPtr FindResourceByName(IntPtr module, string name, IntPtr type);

        [DllImport("kernel32.dll", EntryPoint = "FindResource", CharSet = CharSet.Auto)]
        public static extern IntPtr FindResourceById(IntPtr module, int id, IntPtr type);

        /// <summary>
        /// The IntPtr forms let an integer ID, of the kind IsIntResource recognizes, travel in the
        /// name or type slot.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "FindResource", CharSet = CharSet.Auto)]
        public static extern IntPtr FindResourceByHandle(IntPtr module, IntPtr name, IntPtr type);

        [DllImport("kernel32.dll", EntryPoint = "FindResource", CharSet = CharSet.Auto)]
        public static extern IntPtr FindResourceByTypeName(IntPtr module, IntPtr name, string type);

        [DllImport("kernel32.dll", EntryPoint = "LoadLibrary")]
        public static extern IntPtr LoadLibrary(string fileName);

        [DllImport("kernel32.dll", EntryPoint = "LoadLibraryEx", CharSet = CharSet.Auto)]
        public static extern IntPtr LoadLibraryEx(string fileName, IntPtr file, LoadLibraryFlags flags);

        /// <summary>
        /// Combines source and destination through a monochrome mask; rasterOperation carries both
        /// the foreground and background ROP codes.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "MaskBlt")]
        public static extern bool MaskBlt(IntPtr destinationDc, int x, int y, int width, int height, IntPtr sourceDc, int sourceX, int sourceY, IntPtr mask, int maskX, int maskY, uint rasterOperation);

        [DllImport("gdi32.dll", EntryPoint = "SetBkColor")]
        public static extern int SetBkColor(IntPtr dc, uint color);

        [DllImport("gdi32.dll", EntryPoint = "BitBlt", CharSet = CharSet.Auto)]
        public static extern bool BitBlt(IntPtr destinationDc, int x, int y, int width, int height, IntPtr sourceDc, int sourceX, int sourceY, RasterOperation rasterOperation);

        /// <summary>
        /// A DC from CreateCompatibleDC is released with DeleteDC, while one from GetDC is released
        /// with ReleaseDC.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "CreateCompatibleDC", CharSet = CharSet.Auto)]
        public static extern IntPtr CreateCompatibleDC(IntPtr dc);

        /// <summary>
        /// bits receives a pointer to the DIB's pixel memory, which stays valid until the returned
        /// bitmap is passed to DeleteObject.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "CreateDIBSection", CharSet = CharSet.Auto)]
        public static extern IntPtr CreateDibSection(IntPtr dc, [System.Runtime.InteropServices.In] ref BitmapInfoHeader header, uint usage, out IntPtr bits, IntPtr section, uint offset);

        [DllImport("gdi32.dll", EntryPoint = "DeleteDC", CharSet = CharSet.Auto)]
        public static extern IntPtr DeleteDC(IntPtr dc);

        [DllImport("gdi32.dll", EntryPoint = "DeleteObject", CharSet = CharSet.Auto)]
        public static extern bool DeleteObject(IntPtr graphicsObject);

        /// <summary>
        /// Returns the object previously selected into the DC, which should be selected back before
        /// the DC is deleted.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "SelectObject", CharSet = CharSet.Auto)]
        public static extern IntPtr SelectObject(IntPtr dc, IntPtr graphicsObject);

        [DllImport("gdi32.dll", EntryPoint = "CreateCompatibleBitmap")]
        public static extern IntPtr CreateCompatibleBitmap(IntPtr dc, int width, int height);

        /// <summary>
        /// On success, the IconInfo holds mask and color bitmaps that the caller has to delete with
        /// DeleteObject.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "GetIconInfo", CharSet = CharSet.Auto)]
        public static extern bool GetIconInfo(IntPtr icon, out IconInfo iconInfo);

        [DllImport("user32.dll", EntryPoint = "GetDC", CharSet = CharSet.Auto)]
        public static extern IntPtr GetDC(IntPtr window);

        [DllImport("user32.dll", EntryPoint = "ReleaseDC", CharSet = CharSet.Auto)]
        public static extern int ReleaseDC(IntPtr window, IntPtr dc);

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static bool IsIntResource(IntPtr value)
        {
            // A value of 65535 or below is an integer ID carried in the pointer itself rather than
            // a string address: (IntPtr)3 gives true, while any larger pointer gives false. A
            // negative value becomes a huge unsigned number and also gives false.
            if ((ulong)value.ToInt64() > 65535uL)
            {
                return false;
            }
            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static bool TryParseInt(string text)
        {
            // The parsed number is discarded; only whether text is a valid int is returned, and
            // null gives false.
            int result;
            return int.TryParse(text, out result);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static int LowWord(int value)
        {
            // Keeps the low 16 bits: 0x12345678 gives 0x5678 (22136), and -1 gives 65535.
            return 65535 & value;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public Win32Native()
        {
        }

        /// <summary>
        /// Has the shape of the Win32 callback that EnumResourceNames calls once per resource name.
        /// </summary>
        public delegate bool EnumResourceNameCallback(IntPtr module, IntPtr type, IntPtr name, IntPtr parameter);

        public delegate int EnumResourceTypeCallback(IntPtr module, IntPtr type, IntPtr parameter);
    }
}
