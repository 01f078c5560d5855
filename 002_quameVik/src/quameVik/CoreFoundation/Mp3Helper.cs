/*
 * Returns the DNA value of a MediaInfo built from the given file path.
 */
using System.Runtime.CompilerServices;

namespace quameVik.CoreFoundation
{
    public class Mp3Helper
    {
        /// <summary>
        /// The JIT never inlines this method, so it keeps its own stack frame.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetDNA(string mp3File)
        {
            return new MediaInfo(mp3File, false).DNA;
        }
    }
}
