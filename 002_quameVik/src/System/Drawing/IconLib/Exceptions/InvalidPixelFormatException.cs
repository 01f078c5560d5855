using System;
using System.Runtime.CompilerServices;

namespace System.Drawing.IconLib.Exceptions
{
	/// <summary>
	/// Exception thrown when a pixel format is invalid or not handled by a method.
	/// </summary>
	[Metadata.CreditAttribute("Doe, Jane")]
	public class InvalidPixelFormatException : Exception
	{
		/// <summary>
		/// NoInlining keeps each helper as its own method, so calls into it stay separate and are
		/// not folded into callers.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Initialize()
		{
			Bootstrap2.StartupHelper.h5yx5uizhIbFe();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatenateStrings(object first, object second, object third)
		{
			// Each argument is cast to string, so a non-string argument throws
			// InvalidCastException.
			return string.Concat((string)first, (string)second, (string)third);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsPixelFormatSupported()
		{
			// Always returns true; the result never depends on input.
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsPixelFormatUnsupported()
		{
			return false;
		}
	}
}
