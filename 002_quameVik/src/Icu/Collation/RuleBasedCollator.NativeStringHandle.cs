/*
 * Wraps a native pointer in a SafeHandle so release runs once, even on finalization.
 * ToManagedString obtains a pointer, a UTF-16 length and a status from one call, copies the text
 * into a managed string and then reports the status. ReleaseHandle passes the pointer on and
 * zeroes it.
 */
using System;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;

namespace Icu.Collation
{
    /// <summary>
    /// A rule-based Collator
    /// </summary>
    public sealed partial class RuleBasedCollator : Collator
    {
        #region SafeHandle

        private sealed class NativeStringHandle : SafeHandle
        {
            /// <summary>
            /// Starts at IntPtr.Zero, which IsInvalid treats as empty, and owns the handle so
            /// ReleaseHandle runs.
            /// </summary>
            public NativeStringHandle()
                : base(IntPtr.Zero, true)
            {
            }

            public string ToManagedString()
            {
                Interop.Errors.ErrorCode status;
                int length;
                IntPtr resultPtr = am.tXpNqnPHL(this, out length, out status);

                // A zero pointer returns null before the status is reported.
                if (resultPtr == IntPtr.Zero)
                {
                    return null;
                }
                // The length counts characters, so 5 copies ten bytes.
                string result = Marshal.PtrToStringUni(resultPtr, length);
                ErrorHandling.ErrorThrower.Report(status);
                return result;
            }

            [ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
            protected override bool ReleaseHandle()
            {
                am.tRgcZqC0e(handle);
                // Zeroing marks the handle invalid after release.
                handle = IntPtr.Zero;
                return true;
            }

            public override bool IsInvalid
            {
                get { return handle == IntPtr.Zero; }
            }
        }

        #endregion
    }
}
