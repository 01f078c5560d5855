using System;
using System.Runtime.CompilerServices;

namespace System.Drawing.IconLib.Exceptions
{
	[Metadata.CreditAttribute("Doe, Jane")]
	public class InvalidICLFileException : Exception
	{
		/// <summary>
		/// Fixed check that always returns true, with no file inspected.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsIclSupported()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsIclUnsupported()
		{
			return false;
		}
	}
}
