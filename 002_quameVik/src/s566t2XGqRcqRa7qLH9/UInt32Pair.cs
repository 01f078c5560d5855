/*
 * Two 32-bit unsigned values, Low then High, sequential with 2-byte packing, eight bytes.
 */
using System;
using System.Runtime.InteropServices;
using FdDpILjqvKISVkrN3X4;

namespace s566t2XGqRcqRa7qLH9
{
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    [XeSnu6jbX7PDvMoJj6Z("Doe, Jordan")]
    internal struct UInt32Pair
    {
        public UInt32 Low;
        public UInt32 High;
    }
}
