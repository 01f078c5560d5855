/*
 * Holds a native-sized handle, an int size and an optional label.
 */
namespace NativeRecords;

internal class MixedRecord
{
	public nint Handle;

	public int Size;

	public string? Label;
}
