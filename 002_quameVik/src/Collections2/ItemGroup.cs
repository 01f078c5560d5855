/*
 * A RecordBase record carrying a list of GroupItem entries; the list is null until assigned.
 */
using System.Collections.Generic;
using G6SXOVVjjtpS0UCwNYC;
using pOlF0cV8qmYyZHckcsq;

namespace Collections2
{
	internal class ItemGroup : RecordBase
	{
		public List<GroupItem> Items;
	}
}
