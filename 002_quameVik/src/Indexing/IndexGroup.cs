/*
 * A RecordBase record holding one index and a list of indexes; the list starts null.
 */
using System.Collections.Generic;
using pOlF0cV8qmYyZHckcsq;

namespace Indexing
{
	internal class IndexGroup : RecordBase
	{
		public int Index;

		public List<int> Indexes;
	}
}
