/*
 * Declares an exception type with no members of its own; handlers catching
 * BaseSharePodLibException also catch it.
 */
namespace SharePodLib.Exceptions
{
	public class UnknownSortOrderException : BaseSharePodLibException
	{
	}
}
