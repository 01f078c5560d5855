/*
 * Reads a PropVariant's Object value while swallowing any exception the read throws, returning
 * either a typed value with a caller-supplied fallback or the raw object.
 */
namespace ArchiveProperties
{
    using quameVik.CoreFoundation.SevenZip;
    using System;
    using System.Runtime.CompilerServices;

    internal static class PropVariantHelpers
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static T GetOrDefault<T>(PropVariant variant, T defaultValue)
        {
            object objectValue;
            try
            {
                objectValue = variant.Object;
            }
            catch (Exception)
            {
                return defaultValue;
            }
            // A null or differently typed value falls back too, e.g. asking for string when the
            // variant holds a boxed int returns defaultValue.
            if ((objectValue != null) && (objectValue is T))
            {
                return (T)objectValue;
            }
            return defaultValue;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static object GetObject(PropVariant variant)
        {
            object objectValue = null;
            // Any exception leaves objectValue null, so callers cannot tell a failed read from an
            // empty variant.
            try
            {
                objectValue = variant.Object;
            }
            catch (Exception)
            {
            }
            return objectValue;
        }
    }
}
