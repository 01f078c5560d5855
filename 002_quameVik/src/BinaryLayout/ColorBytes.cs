/*
 * Four one-byte channels stored blue, green, red, alpha with no padding; SetColor changes the
 * three color bytes and leaves Alpha as it was.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BinaryLayout;

[StructLayout(LayoutKind.Sequential, Pack = 1)]
[Metadata.Credit("Doe, Jane")]
internal struct ColorBytes
{
	/// <summary>
	/// With sequential layout and Pack 1, field order sets the byte offsets, so reordering fields
	/// changes the memory layout.
	/// </summary>
	public byte Blue;

	public byte Green;

	public byte Red;

	public byte Alpha;

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void SetColor(byte red, byte green, byte blue)
	{
		Red = red;
		Green = green;
		Blue = blue;
	}
}
