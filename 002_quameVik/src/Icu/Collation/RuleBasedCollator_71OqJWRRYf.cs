using System;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;

namespace Icu.Collation
{
	public sealed partial class RuleBasedCollator : Collator
	{
		/// <summary>
		/// Owns one native collator and releases it once, on dispose or finalization.
		/// </summary>
		private sealed class CollatorHandle : SafeHandle
		{
			public CollatorHandle()
				: base(IntPtr.Zero, true)
			{
			}

			[MethodImpl(MethodImplOptions.NoInlining)]
			[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
			protected override bool ReleaseHandle()
			{
				// Runs under a reliability contract during finalization, so this must not throw.
				RuleBasedCollator.YpUUNdGZ2xg86764BE.IqorIJZ9S(this.handle);
				return true;
			}

			public override bool IsInvalid
			{
				[MethodImpl(MethodImplOptions.NoInlining)]
				get
				{
					// A zero handle counts as invalid, so ReleaseHandle is never called for it.
					return IsHandleEqual(this.handle, IntPtr.Zero);
				}
			}

			[MethodImpl(MethodImplOptions.NoInlining)]
			internal static bool IsHandleEqual(IntPtr first, IntPtr second)
			{
				return first == second;
			}
		}
	}
}
