using System;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Data.Entity.Infrastructure.DependencyResolution;
using System.Data.Entity.SqlServer;
using System.Reflection;
using BRANODEX.Configuration;
using BRANODEX.EntityFramework;
using Xunit;

namespace BRANODEX.Tests.BaseLayer
{
    [Collection("ConfigService")]
    public class EntityFrameworkConfigurationTests
    {
        /// <summary>The SQL Server strategy of a configuration of its own (EF keeps its resolver internal).</summary>
        private static IDbExecutionStrategy Strategy(DbConfiguration configuration)
        {
            object internalConfiguration = typeof(DbConfiguration).GetProperty("InternalConfiguration", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(configuration);
            var resolver = (IDbDependencyResolver)internalConfiguration.GetType().GetProperty("DependencyResolver").GetValue(internalConfiguration);
            return resolver.GetService<Func<IDbExecutionStrategy>>(new ExecutionStrategyKey("System.Data.SqlClient", "server"))();
        }

        [Fact]
        public void TheServerSettingsChooseTheRetryingStrategyWithItsRetries()
        {
            using (var sandbox = new ConfigSandbox())
            {
                Assert.IsType<DefaultExecutionStrategy>(Strategy(new EntityFrameworkConfiguration()));

                sandbox.Server(("DataBase.ExecutionStrategy", "SqlAzureExecutionStrategy"),
                    ("DataBase.ExecutionStrategy.SqlAzureExecutionStrategy.MaximumRetries", "2"),
                    ("DataBase.ExecutionStrategy.SqlAzureExecutionStrategy.MaximumDelay", "0"));
                ConfigService.ReloadCurrent();
                var strategy = Strategy(new EntityFrameworkConfiguration());
                int attempts = 0;

                Assert.IsType<SqlAzureExecutionStrategy>(strategy);
                Assert.Throws<RetryLimitExceededException>(() => strategy.Execute(() => { attempts++; throw new TimeoutException(); }));
                Assert.Equal(3, attempts);
            }
        }
    }
}
