/*
 * Holds three mutable integers as public fields, with no behavior.
 */
namespace Indexing;

internal class IndexTriple
{
	public int First;

	public int Second;

	public int Third;
}
