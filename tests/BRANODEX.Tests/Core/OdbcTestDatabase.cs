using System;
using System.IO;
using BRANODEX;

namespace BRANODEX.Tests.Core
{
    /// <summary>A fresh SQLite file reached through unixODBC's SQLite3 driver (apt: unixodbc, libsqliteodbc).</summary>
    internal static class OdbcTestDatabase
    {
        public static DataBase Create(params string[] statements)
        {
            string file = Path.Combine(Path.GetTempPath(), "core-" + Guid.NewGuid().ToString("N") + ".db");
            var db = new DataBase("Driver=SQLite3;Database=" + file);
            foreach (string statement in statements)
            {
                db.ExecSQL(statement);
                if (db.DbError()) throw new InvalidOperationException(db.GetErrorMessages());
            }
            return db;
        }

        /// <summary>
        /// Mono's ODBC has no schema metadata (GetSchema fails), so the column types DataBase would look up are
        /// put in its cache, as "Table.Column" = type name.
        /// </summary>
        public static void KnowColumns(DataBase db, string table, params string[] columnTypes)
        {
            var flags = System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance;
            var types = (System.Collections.Hashtable)typeof(DataBase).GetField("htColumnTypes", flags).GetValue(db);
            var sizes = (System.Collections.Hashtable)typeof(DataBase).GetField("htColumnSizes", flags).GetValue(db);
            foreach (string columnType in columnTypes)
            {
                string[] parts = columnType.Split(':');
                types[table + "." + parts[0]] = parts[1];
                sizes[table + "." + parts[0]] = 0;
            }
            typeof(DataBase).GetField("strCurrentTable", flags).SetValue(db, table.ToLower());
        }
    }
}
