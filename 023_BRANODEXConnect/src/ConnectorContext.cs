/*
 * Collects what a connector run needs: customer, employee and output path, as given. On
 * construction it loads the customer's format ID and period settings from the Klanten table, then
 * resolves the application ID from the entry assembly's name and that format ID. The order
 * matters, because the application ID depends on the FinancialDataFormatId loaded first.
 */
using System;
using BRANODEX.Configuration;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;

namespace BRANODEX.Connect
{
    public class ConnectorContext : IConnectorContext
    {
        public ConnectorContext(int customerId, int employeeId, string outputFilePath = null)
        {
            CustomerId = customerId;
            EmployeeId = employeeId;
            OutputFilePath = outputFilePath;

            // Must run before LoadApplicationId, which reads FinancialDataFormatId.
            LoadCustomer();
            LoadApplicationId();
        }

        private void LoadCustomer()
        {
            // Load customer info from database
            using (var connection = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                connection.Open();
                using (var command = new SqlCommand())
                {
                    command.Connection = connection;
                    // COALESCE gives 0, 12 and 1 when the columns are NULL. If the customer has no
                    // row, the properties keep the int default of 0, so NumberOfPeriods is then 0
                    // rather than 12.
                    command.CommandText = "SELECT COALESCE(FDFID, 0), COALESCE(AantalPerioden, 12), COALESCE(BoekhoudPeriode, 1) FROM Klanten WHERE RelatieID = @CustomerId;";
                    command.Parameters.AddWithValue("@CustomerId", CustomerId);
                    using (var reader = command.ExecuteReader())
                    {
                        if (reader.Read())
                        {
                            FinancialDataFormatId = reader.GetInt32(0);
                            NumberOfPeriods = reader.GetInt32(1);
                            FirstPeriod = reader.GetInt32(2);
                        }
                    }
                }
            }
        }

        private void LoadApplicationId()
        {
            // Null when there is no managed entry assembly. The null name is then passed on as is.
            string connectorName = Assembly.GetEntryAssembly()?.GetName().Name;
            // The integer is cast without checking that it is a defined PmConnectors value.
            var FDF = (PmConnectors)FinancialDataFormatId;
            ApplicationId = (int)PmConnectHelperService.getPMConnectApplicatieID(connectorName, FDF);
        }

        public int CustomerId { get; }

        public int ApplicationId { get; private set; }

        public string OutputFilePath { get; }

        public int EmployeeId { get; }

        public int FinancialDataFormatId { get; private set; }

        public int NumberOfPeriods { get; private set; }

        public int FirstPeriod { get; private set; }
    }
}
