/*
 * Describes a resource by pointer, size and name; the constructor sets the name to empty so a new
 * entry's name is not null.
 */
using System;
using System.Runtime.CompilerServices;

namespace Resources
{
	internal class ResourceEntry
	{
		public IntPtr ResourcePointer;

		public int ResourceSize;

		public string ResourceName;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public ResourceEntry()
		{
			ResourceName = string.Empty;
		}
	}
}
