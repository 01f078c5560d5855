/*
 * Wraps a native collator pointer in a SafeHandle that frees it through a native release call on
 * dispose or finalization.
 */
using System;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;

namespace Icu.Collation
{
	public sealed partial class RuleBasedCollator : Collator
	{
		private sealed class CollatorHandle : SafeHandle
		{
			public CollatorHandle()
				: base(IntPtr.Zero, true)
			{
			}

			[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
			protected override bool ReleaseHandle()
			{
				NativeMethods.M7ac27pYG(handle);
				return true;
			}

			public override bool IsInvalid
			{
				get
				{
					// A zero pointer marks the handle invalid, so ReleaseHandle is skipped for it.
					return IsHandleEqual(handle, IntPtr.Zero);
				}
			}

			internal static bool IsHandleEqual(IntPtr a, IntPtr b)
			{
				return a == b;
			}
		}
	}
}
