/*
 * Brings the database schema up to date by getting the scripts for the stored facturatie database
 * version and running them on one SQL connection. All batches of all scripts run in list order
 * inside a single transaction. A failure in any batch rolls the whole set back and rethrows,
 * wrapped with the script's version, name and SQL text.
 */
using System;
using System.Data.SqlClient;
using BRANODEX.Configuration;

namespace PM_Facturatie.BusinessLogic
{
	public class DbManager
	{

		public void UpdateDatabase()
		{
			int versie = InstellingenHelperService.GetFacturatieDbVersie();

			var converter = new DbScriptManager();
			var scripts = converter.GetScripts(versie);

			// A null or empty script list opens no connection and leaves the database untouched.
			if ((scripts == null) || (scripts.Count == 0))
			{
				return;
			}

			RunScripts(scripts);
		}

		private void RunScripts(System.Collections.Generic.List<DbScript> scripts)
		{
			if ((scripts == null) || (scripts.Count == 0))
			{
				return;
			}

			using (var sqlConnection = new SqlConnection(ConfigService.Current.SqlConnectionString))
			{
				sqlConnection.Open();

				// One transaction spans every script, so a failing batch in a later script also
				// undoes the batches that earlier scripts already ran.
				SqlTransaction sqlTransaction = sqlConnection.BeginTransaction();
				SqlCommand sqlCommand = sqlConnection.CreateCommand();
				sqlCommand.Connection = sqlConnection;
				sqlCommand.Transaction = sqlTransaction;

				var count = scripts.Count;

				try
				{
					for (var i = 0; i < count; i++)
					{
						DbScript script = scripts[i];

						RunScript(sqlCommand, script);
					}

					sqlTransaction.Commit();
				}
				catch
				{
					// A failing rollback is swallowed so that the rethrow below passes on the
					// original script error rather than the rollback error.
					try
					{
						sqlTransaction.Rollback();
					}
					catch
					{
					}

					throw;
				}
			}
		}

		private void RunScript(SqlCommand command, DbScript script)
		{
			// A script with no batch list is skipped. Each batch reuses the same command, so it
			// stays bound to the shared transaction.
			if (script.SqlBatches == null)
			{
				return;
			}

			foreach (String commandText in script.SqlBatches)
			{
				command.CommandText = commandText;
				try
				{
					command.ExecuteNonQuery();
				}
				catch (Exception ex)
				{
					throw new DbConverterException(string.Format("Er is een fout opgetreden tijdens de uitvoering van een database update script:\r\nDatabase update versie: {0}, script: {1}\r\n\r\nSQL commando: \r\n{2}", script.DbVersion, script.ScriptName, commandText), ex);
				}
			}
		}
	}
}
