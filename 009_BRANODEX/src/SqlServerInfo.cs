using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;

namespace BRANODEX
{
    /// <summary>
    /// A SQL Server instance found on the network, with the databases (catalogs) it holds.
    /// </summary>
    public class SqlServerInfo
    {
        private string[] catalogs;

        public string ServerName { get; private set; }

        /// <summary>The instance name; MSSQLSERVER for the default instance.</summary>
        public string InstanceName { get; private set; }

        public SqlServerInfo(string serverName, string instanceName)
        {
            ServerName = serverName;
            InstanceName = string.IsNullOrEmpty(instanceName) ? "MSSQLSERVER" : instanceName;
        }

        /// <summary>Looks for the SQL Server instances that answer on the network.</summary>
        public static SqlServerInfo[] Seek()
        {
            List<SqlServerInfo> servers = new List<SqlServerInfo>();
            foreach (DataRow row in SqlDataSourceEnumerator.Instance.GetDataSources().Rows)
            {
                servers.Add(new SqlServerInfo(row["ServerName"].ToString(), row["InstanceName"] as string));
            }
            return servers.ToArray();
        }

        /// <summary>The databases of the instance, read once with the Windows login.</summary>
        public string[] Catalogs
        {
            get
            {
                if (catalogs == null)
                {
                    string dataSource = InstanceName == "MSSQLSERVER" ? ServerName : ServerName + @"\" + InstanceName;
                    List<string> names = new List<string>();
                    using (SqlConnection connection = new SqlConnection("Data Source=" + dataSource + ";Integrated Security=SSPI;Connect Timeout=7"))
                    {
                        connection.Open();
                        foreach (DataRow row in connection.GetSchema("Databases").Rows)
                            names.Add(row["database_name"].ToString());
                    }
                    catalogs = names.ToArray();
                }
                return catalogs;
            }
        }
    }
}
