/*
 * Three 16-bit words followed by an extra value, kept in declaration order with 2-byte packing.
 */
using System.Runtime.InteropServices;
using FdDpILjqvKISVkrN3X4;
using SGoyLsXkfpbsTwDte88;

namespace rhF3UkXfiIyPg5CWXBd
{
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    [XeSnu6jbX7PDvMoJj6Z("Doe, Jordan")]
    internal struct ThreeWordHeader
    {
        public ushort FirstWord;
        public ushort SecondWord;
        public ushort ThirdWord;
        public C5MZIsXSmX4WntL8Csq Extra;
    }
}
