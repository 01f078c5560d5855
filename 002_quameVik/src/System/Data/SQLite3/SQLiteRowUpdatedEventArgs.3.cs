/*
 * Event data for a row update that passes row, command, statement type and table mapping unchanged
 * to the ADO.NET base.
 */
using System.Data;
using System.Data.Common;
using System.Runtime.CompilerServices;

namespace System.Data.SQLite3;

public sealed class SQLiteRowUpdatedEventArgs : RowUpdatedEventArgs
{
	[MethodImpl(MethodImplOptions.NoInlining)]
	public SQLiteRowUpdatedEventArgs(DataRow row, IDbCommand command, StatementType statementType, DataTableMapping tableMapping)
		: base(row, command, statementType, tableMapping)
	{
	}
}
