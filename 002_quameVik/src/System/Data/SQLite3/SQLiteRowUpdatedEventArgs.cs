/*
 * Row-update event data that hands every argument unchanged to RowUpdatedEventArgs and adds no
 * members of its own.
 */
using System.Data.Common;

namespace System.Data.SQLite3
{
	public sealed class SQLiteRowUpdatedEventArgs : RowUpdatedEventArgs
	{
		public SQLiteRowUpdatedEventArgs(DataRow dataRow, IDbCommand command, StatementType statementType, DataTableMapping tableMapping)
			: base(dataRow, command, statementType, tableMapping)
		{
		}
	}
}
