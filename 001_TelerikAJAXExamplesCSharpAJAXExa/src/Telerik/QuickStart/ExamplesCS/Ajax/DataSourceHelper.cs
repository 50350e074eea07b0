/*
 * Runs a SQL query against an Access database file and returns the rows as a DataTable. One
 * overload uses a fixed database path, the other maps a given virtual path on each call. Both open
 * the connection, fill the table and close the connection in finally.
 */
using System.Data;
using System.Data.OleDb;
using System.Data.Common;
using System.Web;

namespace Telerik.QuickStart.ExamplesCS.Ajax
{
	/// <summary>
	/// Summary description for DataSourceHelper.
	/// </summary>
	public class DataSourceHelper
	{
		/// <summary>
		/// Built once, on first use of the class, from the current request's context.
		/// </summary>
		public static string connectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + HttpContext.Current.Server.MapPath("~/Ajax/Data/Nwind.mdb");

		public static DataTable GetDataTable(string query)
		{
			OleDbConnection conn = new OleDbConnection(connectionString);
			OleDbDataAdapter adapter = new OleDbDataAdapter();
			adapter.SelectCommand = new OleDbCommand(query, conn);
			DataTable dt = new DataTable();
			conn.Open();
			try 
			{
				adapter.Fill(dt);
			}
			finally 
			{
				// Runs even when Fill throws, so the connection is always released.
				conn.Close();
			}

			return dt;
		}

		public static DataTable GetDataTable(string query, string dbFile)
		{
			// dbFile is mapped from an application virtual path to a physical file.
			OleDbConnection conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + HttpContext.Current.Server.MapPath(dbFile));
			OleDbDataAdapter adapter = new OleDbDataAdapter();
			adapter.SelectCommand = new OleDbCommand(query, conn);
			DataTable dt = new DataTable();
			conn.Open();
			try 
			{
				adapter.Fill(dt);
			}
			finally 
			{
				conn.Close();
			}

			return dt;
		}
	}
}
