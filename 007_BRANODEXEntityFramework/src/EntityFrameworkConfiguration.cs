/*
 * Picks the execution strategy Entity Framework uses for the System.Data.SqlClient provider, based
 * on server settings read once in the constructor: a retrying SQL Azure strategy with configured
 * limits, or the default strategy.
 */
using System;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Data.Entity.SqlServer;

using BRANODEX.Configuration;

namespace BRANODEX.EntityFramework
{
    /// <summary>
    /// Entity Framework's database Code-Based Configuration.
    /// </summary>
    public class EntityFrameworkConfiguration
        : DbConfiguration
    {
        /// <summary>
        /// Create a new database Code-Based Configuration.
        /// </summary>
        public EntityFrameworkConfiguration()
        {
            // The fallback "DefaultSqlExecutionStrategy" matches no case, so it selects the
            // default branch.
            string executionStrategy = ConfigService.Current.ServerSettings.ValueOf
                ("DataBase.ExecutionStrategy", "DefaultSqlExecutionStrategy");

            // Matching is exact and case-sensitive, so any other value picks the default strategy.
            switch(executionStrategy)
            {
                case "SqlAzureExecutionStrategy":
                    Int32 maximumRetries = ConfigService.Current.ServerSettings.ValueOf
                        ("DataBase.ExecutionStrategy.SqlAzureExecutionStrategy.MaximumRetries", 3);                    
                    // Read as whole seconds: 30 becomes a 30-second maximum delay.
                    Int32 maximumDelay = ConfigService.Current.ServerSettings.ValueOf
                        ("DataBase.ExecutionStrategy.SqlAzureExecutionStrategy.MaximumDelay", 30);

                    // The lambda captures the values already read, so each new strategy instance
                    // reuses them.
                    SetExecutionStrategy("System.Data.SqlClient", () => new SqlAzureExecutionStrategy
                        (maximumRetries, TimeSpan.FromSeconds(maximumDelay)));
                break;
                default:
                    SetExecutionStrategy("System.Data.SqlClient", () => new DefaultExecutionStrategy());
                break;
            }
        }
    }
}
