/*
 * Settable connector properties with no logic: the FDF format, a data-folder flag, four feature
 * flags, the current output file, and customer, employee and application ids.
 */
namespace BRANODEX.Connect;

public class PMConnectorProperties
{
    #region public properties
    public bool dataSavedToDataFolder { get; set; }
    public eFDFFormat fdfFormat { get; set; }
    public bool UseFdfSettings { get; set; } = false;
    public bool EnableSettingsPerUser { get; set; } = false;
    public bool UseConnectorForSaldiBalans { get; set; } = false;
    public bool ShowUIBeforeImportSaldiBalans { get; set; } = false;
    /// <summary>
    /// Stays null until set, no empty-string default.
    /// </summary>
    public string CurrentOutputFile { get; set; }

    public int CurrentKlantId { get; set; }
    public int CurrentMedewerkerId { get; set; }
    public PMConnectApplicatieID CurrentAppId { get; set; }
    #endregion //End region

}
