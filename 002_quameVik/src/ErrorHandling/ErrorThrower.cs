/*
 * Routes each Report and ReportWarning overload to RaiseError with the error code, the text (empty
 * when none is given) and false for errors or true for warnings.
 */
namespace ErrorHandling
{
    using Interop.Errors;
    using System.Runtime.CompilerServices;

    internal partial class ErrorThrower
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Report(ErrorCode a)
        {
            RaiseError(a, string.Empty, false);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void Report(ErrorCode a, string b)
        {
            RaiseError(a, b, false);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ReportWarning(ErrorCode a)
        {
            // Goes through ReportCoreObject, and RaiseError still receives an empty string and
            // true.
            ReportCoreObject(a, string.Empty, true);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ReportWarning(ErrorCode a, string b)
        {
            RaiseError(a, b, true);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ReportCoreObject(ErrorCode a, object b, bool e)
        {
            // A non-string b makes this cast throw InvalidCastException, and a null b arrives as
            // null.
            RaiseError(a, (string) b, e);
        }
    }
}
