/*
 * A one-byte struct, sequentially laid out without padding, carrying flags.
 */
using System;

namespace App.Packing
{
    [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack = 1)]
    internal struct ByteFlagRecord
    {
        internal byte Flags;
    }
}
