/*
 * Carries the connection details of one database, such as server, database, port, credentials and
 * encryption flags, as plain settable properties with no checks.
 */
namespace BRANODEX.Configuration;
public class DataBaseInfo
{
	public string Type { get; set; }
	public string Protocol { get; set; }
	public string ServerNaam { get; set; }
	public string DataBaseNaam { get; set; }
	public int Port { get; set; }
	public bool IsTrusted { get; set; }
	public string GebruikersNaam { get; set; }
	public string Wachtwoord { get; set; }
	public bool Encrypted { get; set; }
	public bool IsAzureSqlDatabase { get; set; }
}
