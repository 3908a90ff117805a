namespace BRANODEX.Connect;

/// <summary>
/// Properties die een connector nodig kan hebben om van / met PMR / BB en BRANODEX database informatie op te halen
/// </summary>
public interface IConnectorContext
{
    /// <summary>
    /// Properties a connector can need to fetch data from PMR / BB and the BRANODEX database.
    /// </summary>
    int CustomerId { get; }
    int ApplicationId { get; }
    string OutputFilePath { get; }
    int EmployeeId { get; }
    int FinancialDataFormatId { get; }
    int NumberOfPeriods { get; }
    int FirstPeriod { get; }
}
