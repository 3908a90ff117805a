using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Data;
using System.Data.Sql;

namespace BRANODEX.CompositeControls
{
    public static class SQLServerHelper
    {
        /// <summary>
        /// Vraagt het systeem naar de SQL Server instanties op het algemeen netwerk
        /// </summary>
        /// <returns></returns>
        public static List<SQLServer> GetServers()
        {
            //deze methode geeft geen fout melding bij access denied of wat dan ook
            DataTable dt = SqlDataSourceEnumerator.Instance.GetDataSources();
            List<SQLServer> _servers = new List<SQLServer>();
            foreach (DataRow row in dt.Rows)
            {
                SQLServer _server = new SQLServer();
                _server.ServerName = row["ServerName"] as string;
                // A NULL instance column means the default instance; it becomes "" so FullName and
                // sorting never see null.
                _server.InstanceName = row["InstanceName"] == DBNull.Value ? "" : row["InstanceName"] as string;
                _server.Version = row["Version"] as string;
                _servers.Add(_server);
            }
            // Sorted by FullName so the list shows in a stable order regardless of the order the
            // network replies arrive in.
            return _servers.OrderBy(s => s.FullName).ToList();
        }
        /// <summary>
        /// Haalt alle databases op die beschikbaar zijn op de server
        /// </summary>
        /// <param name="server"></param>
        /// <returns></returns>
        public static List<string> GetDataBases(SQLServer server)
        {
            return GetDataBases(server.FullName, server.Port);
        }
        /// <summary>
        /// Haalt alle databases op die beschikbaar zijn op de server met de meegegeven naam op het meegegeven Port
        /// </summary>
        /// <param name="ServerName"></param>
        /// <param name="Port"></param>
        /// <returns></returns>
        public static List<string> GetDataBases(string ServerName, int Port = 0)
        {
            //https://msdn.microsoft.com/en-us/library/ms254969(v=vs.110).aspx
            var databases = new List<string>();
            var connString = "";
            // Port 0 means no port is added and the server name alone is used; any other value is
            // appended as "server,port".
            if (Port == 0)
            {
                //integrated security per definitie
                connString = String.Format("Data Source={0}; Integrated Security=True;", ServerName);
            }
            else
            {
                connString = String.Format("Data Source={0},{1}; Integrated Security=True;", ServerName, Port);
            }
            // Any failure to connect or read the schema is swallowed, so an unreachable server
            // gives an empty list rather than an error.
            try
            {
                using (SqlConnection conn = new SqlConnection(connString))
                {
                    conn.Open();
                    var dTable = conn.GetSchema("Databases");
                    conn.Close();
                    foreach (DataRow dr in dTable.Rows)
                    {
                        databases.Add((string)dr["database_name"]);
                    }
                }
            }
            catch
            { }
            // Case-insensitive ordering, so "master" and "Model" sort together alphabetically.
            return databases.OrderBy(f => f, new CompareStrings()).ToList();
        }

        class CompareStrings : IComparer<string>
        {
            public int Compare(string s1, string s2)
            {
                return String.Compare(s1, s2, true);
            }
        }
    }
}
