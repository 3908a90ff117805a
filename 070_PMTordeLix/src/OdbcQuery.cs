using System;
using System.Data;
using System.Data.Odbc;

namespace PM_TordeLix
{
	/// <summary>
	/// Reads with ? placeholders, for the queries of the dialogs that DataBase only takes as literal text.
	/// </summary>
	internal static class OdbcQuery
	{
		public static DataTable Lees(string connectionString, string sql, params object[] waarden)
		{
			var table = new DataTable();
			using (var connection = new OdbcConnection(connectionString))
			using (var adapter = new OdbcDataAdapter(sql, connection))
			{
				foreach (object waarde in waarden)
					adapter.SelectCommand.Parameters.AddWithValue("?", waarde ?? DBNull.Value);
				adapter.Fill(table);
			}
			return table;
		}
	}
}
