using System;
using System.Runtime.InteropServices;
using Interop.Errors;

namespace Icu.Collation
{
    /// <summary>A collator: the base of RuleBasedCollator.</summary>
    public abstract class Collator
    {
    }

    public sealed partial class RuleBasedCollator
    {
        /// <summary>The ICU4C collation functions behind the collator handles.</summary>
        private static class NativeMethods
        {
            [DllImport("icuin", EntryPoint = "ucol_close")]
            public static extern void Close(IntPtr collator);

            [DllImport("icuin", EntryPoint = "ucol_closeElements")]
            public static extern void CloseSecondary(IntPtr elements);

            [DllImport("icuuc", EntryPoint = "uenum_unext")]
            public static extern IntPtr GetName(CollatorHandle handle, out int length, out ErrorCode status);
        }

        /// <summary>The ICU4C string-enumeration functions behind NativeStringHandle.</summary>
        private static class am
        {
            [DllImport("icuuc", EntryPoint = "uenum_unext")]
            public static extern IntPtr tXpNqnPHL(NativeStringHandle handle, out int length, out ErrorCode status);

            [DllImport("icuuc", EntryPoint = "uenum_close")]
            public static extern void tRgcZqC0e(IntPtr handle);
        }
    }
}
