// Stand-in for System.Data.OleDb with the Jet provider, which Mono does not implement ("OleDb is
// not implemented"). Compiled into the C# part, it holds only the members that part calls and
// hands the work to SQLite through Mono.Data.Sqlite: the .mdb file that Data Source names is an
// SQLite database. As with Jet, opening a missing file fails; Jet's "SELECT TOP n" becomes
// SQLite's LIMIT n, and the ? parameters bind by position.
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
	internal class OleDbConnection
	{
		private readonly string file;

		internal readonly SqliteConnection Sqlite;

		public OleDbConnection(string connectionString)
		{
			file = Regex.Match(connectionString, @"Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups[1].Value.Trim();
			Sqlite = new SqliteConnection("Data Source=" + file);
		}

		public void Open()
		{
			if (!File.Exists(file))
				throw new FileNotFoundException("Could not find file '" + file + "'.", file);
			Sqlite.Open();
		}

		public void Close()
		{
			Sqlite.Close();
		}
	}

	internal class OleDbParameterCollection
	{
		internal readonly List<object> Values = new List<object>();

		/// <summary>The name is not used: the values bind to the ? placeholders in the order they are added.</summary>
		public void AddWithValue(string parameterName, object value)
		{
			Values.Add(value);
		}
	}

	internal class OleDbCommand
	{
		private readonly string commandText;
		private readonly OleDbConnection connection;
		private readonly OleDbParameterCollection parameters = new OleDbParameterCollection();

		public OleDbCommand(string commandText, OleDbConnection connection)
		{
			this.commandText = commandText;
			this.connection = connection;
		}

		public OleDbParameterCollection Parameters
		{
			get { return parameters; }
		}

		public object ExecuteScalar()
		{
			using (SqliteCommand command = ToSqlite())
				return command.ExecuteScalar();
		}

		internal SqliteCommand ToSqlite()
		{
			string sql = Regex.Replace(commandText, @"^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", "SELECT $2 LIMIT $1", RegexOptions.IgnoreCase | RegexOptions.Singleline);
			SqliteCommand command = new SqliteCommand(sql, connection.Sqlite);
			foreach (object value in parameters.Values)
				command.Parameters.Add(new SqliteParameter { Value = value });
			return command;
		}
	}

	internal class OleDbDataAdapter
	{
		public OleDbDataAdapter()
		{
		}

		public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection)
		{
			SelectCommand = new OleDbCommand(selectCommandText, selectConnection);
		}

		public OleDbCommand SelectCommand { get; set; }

		public int Fill(DataTable dataTable)
		{
			using (SqliteCommand command = SelectCommand.ToSqlite())
			using (SqliteDataAdapter adapter = new SqliteDataAdapter(command))
				return adapter.Fill(dataTable);
		}
	}
}
