/*
 * Row-updating event data for the SQLite3 data adapter. It passes row, command, statement type and
 * table mapping to the base RowUpdatingEventArgs and adds nothing.
 */
using System.Data;
using System.Data.Common;
using System.Data.SQLite3;

namespace System.Data.SQLite3
{
	public sealed class SQLiteRowUpdatingEventArgs : RowUpdatingEventArgs
	{
		public SQLiteRowUpdatingEventArgs(DataRow row, IDbCommand command, StatementType statementType, DataTableMapping tableMapping) : base(row, command, statementType, tableMapping)
		{
			lGywYxKQGIPpgsdU6Ox.O32WucKGp8qd3YH590g.Kqf2q9DzWLJwL();
		}
	}
}
