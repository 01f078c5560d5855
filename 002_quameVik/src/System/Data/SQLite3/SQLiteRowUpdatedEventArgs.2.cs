/*
 * Event data for a row-updated event; the internal constructor forwards row, command, statement
 * type and mapping unchanged to the base.
 */
using System.Data;
using System.Data.Common;

namespace System.Data.SQLite3
{
	public sealed class SQLiteRowUpdatedEventArgs : RowUpdatedEventArgs
	{
		internal SQLiteRowUpdatedEventArgs(DataRow dataRow, IDbCommand command, StatementType statementType, DataTableMapping tableMapping)
			: base(dataRow, command, statementType, tableMapping)
		{
		}
	}
}
