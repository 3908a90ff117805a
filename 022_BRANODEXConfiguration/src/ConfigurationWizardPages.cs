namespace BRANODEX.Configuration
{
    /// <summary>
    /// Specifies the various pages of the configuration wizard.
    /// </summary>
    public enum ConfigurationWizardPages
    {
        /// <summary>
        /// Order of the members sets their numeric values, so inserting one shifts every later
        /// page.
        /// </summary>
        CannotConnectToDatabase, GetLicense, InstallationKind, GetServerSettingsPath,
        SqlServerKind, GetDigitaalDossierPath, SelectDocmakerTemplatesPath,GetInvoicesPath,
        PmReport, SetPasswordForAdmin, CreateUser, AcceptChoices, FillDatabase, OfficeIntegration

    }
}
