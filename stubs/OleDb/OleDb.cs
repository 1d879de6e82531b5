// Stand-in for the Jet OLE DB provider, which no machine but Windows has: the members that the data
// modules call, handed on to SQLite through Mono.Data.Sqlite. The Data Source of the connection
// string is a SQLite file; a file that does not exist yet is made from the schema of the same name
// with the extension .sql beside it.
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
	public class OleDbConnection : IDisposable
	{
		internal readonly SqliteConnection Inner;

		public OleDbConnection(string connectionString)
		{
			DbConnectionStringBuilder builder = new DbConnectionStringBuilder { ConnectionString = connectionString };
			string dataSource = ((string)builder["Data Source"]).Replace('\\', Path.DirectorySeparatorChar);
			string schema = File.Exists(dataSource) ? null : File.ReadAllText(Path.ChangeExtension(dataSource, ".sql"));
			Inner = new SqliteConnection("Data Source=" + dataSource);
			if (schema != null)
			{
				Inner.Open();
				using (SqliteCommand command = new SqliteCommand(schema, Inner))
					command.ExecuteNonQuery();
				Inner.Close();
			}
		}

		public void Close() { Inner.Close(); }

		public void Dispose() { Inner.Dispose(); }
	}

	public class OleDbDataAdapter : IDisposable
	{
		internal readonly SqliteDataAdapter Inner;

		public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection)
		{
			Inner = new SqliteDataAdapter(selectCommandText, selectConnection.Inner);
		}

		public int Fill(DataSet dataSet, string srcTable) { return Inner.Fill(dataSet, srcTable); }

		public int Update(DataSet dataSet, string srcTable) { return Inner.Update(dataSet, srcTable); }

		public void Dispose() { Inner.Dispose(); }
	}

	public class OleDbCommandBuilder
	{
		// The builder writes the adapter's INSERT, UPDATE and DELETE from its select.
		private readonly SqliteCommandBuilder inner;

		public OleDbCommandBuilder(OleDbDataAdapter adapter)
		{
			inner = new SqliteCommandBuilder(adapter.Inner);
		}
	}
}
