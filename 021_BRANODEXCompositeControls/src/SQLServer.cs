namespace BRANODEX.CompositeControls
{
   /// <summary>
   /// A SQL Server instance as the network reports it (SQLServerHelper.GetServers).
   /// </summary>
   public class SQLServer
   {
      public string ServerName { get; set; }

      /// <summary>
      /// "" for the default instance.
      /// </summary>
      public string InstanceName { get; set; }

      public string Version { get; set; }

      /// <summary>
      /// 0 means the standard port.
      /// </summary>
      public int Port { get; set; }

      /// <summary>
      /// The name to connect with: "server" for the default instance, else "server\instance".
      /// </summary>
      public string FullName => string.IsNullOrEmpty(InstanceName) ? ServerName : ServerName + @"\" + InstanceName;
   }
}
