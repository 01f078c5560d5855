/*
 * Sorts WeiboParameter objects by their Name text, with Compare passing the names and a
 * culture-aware comparer to CompareByComparer.
 */
namespace Sorting2
{
    /// <summary>
    /// 按名称排序参数
    /// </summary>
    internal class ParameterNameComparer : System.Collections.Generic.IComparer<quameVik.CoreFoundation.WeiboParameter>
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        /// <summary>
        /// Compares two parameters by name. 
        /// </summary>
        /// <param name="a">First param.</param>
        /// <param name="b">Second param.</param>
        /// <returns>Comparsion result.</returns>
        public int Compare(quameVik.CoreFoundation.WeiboParameter a, quameVik.CoreFoundation.WeiboParameter b)
        {
            // The order follows the current thread's culture when called, so the same names can
            // sort differently under other cultures; a null parameter throws here.
            return CompareByComparer(System.StringComparer.CurrentCulture, a.Name, b.Name);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int CompareByComparer(object a, object b, object e)
        {
            // Arguments must be a StringComparer and two strings, or the casts throw.
            return ((System.StringComparer)a).Compare((string)b, (string)e);
        }
    }
}
