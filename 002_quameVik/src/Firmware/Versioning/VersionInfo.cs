/*
 * Holds major, minor and build numbers plus a device descriptor, with each field aligned to at
 * most two bytes.
 */
using System.Runtime.InteropServices;

namespace Firmware.Versioning
{
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    [AuthorAttribute("Doe, Jane")]
    internal struct VersionInfo
    {
        public ushort Major;

        public ushort Minor;

        public ushort Build;

        public DeviceDescriptor Descriptor;
    }
}
