/*
 * Declares an internal subclass of tbLabel that adds only a constructor.
 */
namespace LabelExtensions;

using global::System.Runtime.CompilerServices;
using global::quameVik.Components;

internal class CustomLabel : tbLabel
{
    /// <summary>
    /// NoInlining keeps this constructor, which only runs the base constructor, a separate call.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public CustomLabel() : base()
    {
    }
}
