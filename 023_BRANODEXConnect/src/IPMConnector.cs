namespace BRANODEX.Connect;

/// <summary>
/// IPMConnector interface
/// </summary>
public interface IPMConnector
{
    /// <summary>
    /// Methode to create and open the connection
    /// </summary>
    void CreateWebclient();

    /// <summary>
    /// Method to retrieve the SaldiBalans
    /// </summary>
    /// <param name="boekjaar">Boekjaar waarvan je de SaldiBalans wilt hebben</param>
    /// <param name="periode">Periode waarvan je de SaldiBalans wilt hebben</param>
    string getSaldiBalans(int boekjaar, int periode);

    /// <summary>
    /// Methode om de fdf-settings in de HashTable te halen
    /// </summary>
    CurrentFDF getFDFSettings();
    /// <summary>
    /// Methode om de connector-properties in de HashTable te halen
    /// </summary>
    PMConnectorProperties getConnectorProperties();

    /// <summary>
    /// Methode om de connector te testen
    /// </summary>
    string doTestConnector(int boekjaar, int periodeNummer = 0);
}

/// <summary>
/// Interface that is used to be able to switch the connector to connect to a local datastore instead of webservices
/// </summary>
public interface IPMConnectorLocal
{
    /// <summary>
    /// Methode om contact te maken met de database
    /// </summary>
    void CreateConnection();

    /// <summary>
    /// Methode om de SaldiBalans te krijgen uit de database
    /// </summary>
    /// <param name="boekjaar">Boekjaar waarvan je de SaldiBalans wilt hebben</param>
    /// <param name="periode">Periode waarvan je de SaldiBalans wilt hebben</param>
    string getSaldiBalans(int boekjaar, int periode);

    /// <summary>
    /// Methode om de fdf-settings in de HashTable te halen
    /// </summary>
    CurrentFDF getFDFSettings();

    /// <summary>
    /// Methode om de connector-properties in de HashTable te halen
    /// </summary>
    PMConnectorProperties getConnectorProperties();

    /// <summary>
    /// Methode om de connector te testen
    /// </summary>
    string doTestConnector(int boekjaar, int periodeNummer = 0);
}
