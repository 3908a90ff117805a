namespace BRANODEX.Configuration
{
    /// <summary>
    /// Specifies the various standard locations as used by ConfigManager.
    /// </summary>
    public enum StandardLocation
    {
        /// <summary>
        /// Members rely on implicit numbering, so add new locations only at the end if the values
        /// are ever persisted.
        /// </summary>
        UserPath,           //UserPath = folder for applications under "AppData/Local".
        MachinePath,        //MachinePath = folder for Programdata
        ServerPath,         // Path for network, file server
        LicensePath,        // Path for the licence
        ProgPath,           //Path of the executeble
        ReportPath,         // path for generated reports
        TallanoPath,         // Path to the Tallano SCU Regas Application
        TempPath,           // Path for a Temp folder
        LogPath,            // Path for Log informations
        DataPath,           // Path for local data,
        OfficeIntegrationPath,// Path for the Office Integration
        DocmakerPath,       // Path of Sjablonenmap
        ClassicPath,       // Added for Classic Registration connection
        /// <summary>
        /// Unlike the other members, these two names carry no Path suffix.
        /// </summary>
        PmReportSjabloon,
        InvoicesPath
    }
}
