// Stand-in for System.Data.OleDb over SQLite (Mono.Data.Sqlite), since Mono's OleDb is not implemented.
// Only the members SQLData calls. The Data Source of the (Access) connection string is opened as a SQLite file;
// a missing file is an error.
extern alias sysdata;

using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
	public class OleDbConnection
	{
		internal SqliteConnection cn = new SqliteConnection();

		public string ConnectionString
		{
			set { cn.ConnectionString = "Data Source=" + new sysdata::System.Data.Common.DbConnectionStringBuilder { ConnectionString = value }["Data Source"] + ";FailIfMissing=True"; }
		}

		public void Open() { cn.Open(); }

		public void Close() { cn.Close(); }
	}

	public class OleDbCommand
	{
		private SqliteCommand cmd = new SqliteCommand();

		public OleDbConnection Connection { set { cmd.Connection = value.cn; } }

		public string CommandText { set { cmd.CommandText = value; } }

		public OleDbDataReader ExecuteReader() { return new OleDbDataReader(cmd.ExecuteReader()); }

		public int ExecuteNonQuery() { return cmd.ExecuteNonQuery(); }
	}

	public class OleDbDataReader
	{
		private SqliteDataReader reader;

		internal OleDbDataReader(SqliteDataReader reader) { this.reader = reader; }

		public bool Read() { return reader.Read(); }

		public int FieldCount { get { return reader.FieldCount; } }

		public object this[int i] { get { return reader[i]; } }
	}
}
