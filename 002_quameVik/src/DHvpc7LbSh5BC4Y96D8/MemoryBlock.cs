/*
 * Holds a raw native pointer and a length as two public fields; nothing here allocates or frees
 * memory.
 */
using System;
using System.Diagnostics;

namespace DHvpc7LbSh5BC4Y96D8
{
    internal class MemoryBlock
    {
        public IntPtr Handle;
        public int Length;

        [DebuggerNonUserCode]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public MemoryBlock()
        {
        }
    }
}
