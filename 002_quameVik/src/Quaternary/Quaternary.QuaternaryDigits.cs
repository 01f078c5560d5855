/*
 * Splits an integer into its four lowest base-4 digits, with Digit0 least significant, by repeated
 * floor division by four; small static helpers wrap Math.Floor, Math.Round and constant booleans.
 */
using System;
using System.Runtime.CompilerServices;
using Bootstrap2;
using ResourceStrings;

namespace Quaternary
{
	internal partial class QuaternaryDigits
	{
		public int Digit0;

		public int Digit1;

		public int Digit2;

		public int Digit3;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public QuaternaryDigits(int a)
		{
			// When this check fails, the constructor returns at once and all four digits keep
			// their default of zero.
			if (!StringTable.vLN4BZIRx(1492))
			{
				return;
			}
			Prepare();
			NlN2Eo3JVlCLYNP1ZRjb(this);
			Digit0 = 0;
			Digit1 = 0;
			Digit2 = 0;
			Digit3 = 0;
			// Each quotient feeds the next. For 27, the quotients are 6, 1 and 0, so the digits
			// are 3, 2, 1 and 0. Digits above the fourth, which appear from 256 up, are dropped.
			int a2 = checked((int)Math.Round(Math.Floor((double)a / 4.0)));
			int a3 = checked((int)Math.Round(Math.Floor((double)a2 / 4.0)));
			int num = checked((int)RoundDouble(FloorDouble((double)a3 / 4.0)));
			Digit0 = a % 4;
			Digit1 = a2 % 4;
			Digit2 = a3 % 4;
			Digit3 = num % 4;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void Prepare()
		{
			StartupHelper.h5yx5uizhIbFe();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static double FloorDouble(double a)
		{
			return Math.Floor(a);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static double RoundDouble(double a)
		{
			return Math.Round(a);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AlwaysTrue()
		{
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool AlwaysFalse()
		{
			return false;
		}
	}
}
