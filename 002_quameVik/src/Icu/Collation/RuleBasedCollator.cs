/*
 * Wraps native collator pointers in two SafeHandle types so the runtime frees each once, the main
 * one through Close and the secondary one through CloseSecondary; the main handle can also read
 * the collator name.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;
using ErrorHandling;
using Interop.Errors;

namespace Icu.Collation
{
	public sealed partial class RuleBasedCollator : Collator
	{
		private sealed class CollatorHandle : SafeHandle
		{
			/// <summary>
			/// Starts at zero, which IsInvalid counts as empty, so release only runs once native
			/// code has set a handle.
			/// </summary>
			public CollatorHandle()
				: base(IntPtr.Zero, true)
			{
			}

			[MethodImpl(MethodImplOptions.NoInlining)]
			[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
			protected override bool ReleaseHandle()
			{
				NativeMethods.Close(handle);
				handle = IntPtr.Zero;
				return true;
			}

			public override bool IsInvalid
			{
				[MethodImpl(MethodImplOptions.NoInlining)]
				get
				{
					return handle == IntPtr.Zero;
				}
			}

			[MethodImpl(MethodImplOptions.NoInlining)]
			public string GetNameString()
			{
				int length;
				ErrorCode errorCode;
				// A zero pointer means there is no name, and null comes back without the error
				// code being reported.
				IntPtr namePtr = NativeMethods.GetName(this, out length, out errorCode);
				if (namePtr == IntPtr.Zero)
				{
					return null;
				}
				// Length counts UTF-16 characters; the copy is made before the error code goes to
				// Report.
				string result = Marshal.PtrToStringUni(namePtr, length);
				ErrorThrower.Report(errorCode);
				return result;
			}
		}

		private sealed class SecondaryCollatorHandle : SafeHandle
		{
			public SecondaryCollatorHandle()
				: base(IntPtr.Zero, true)
			{
			}

			public override bool IsInvalid
			{
				[MethodImpl(MethodImplOptions.NoInlining)]
				get
				{
					return handle == IntPtr.Zero;
				}
			}

			[MethodImpl(MethodImplOptions.NoInlining)]
			[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
			protected override bool ReleaseHandle()
			{
				NativeMethods.CloseSecondary(handle);
				return true;
			}
		}
	}
}
