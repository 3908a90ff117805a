namespace BRANODEX.Configuration
{
    /// <summary>
    /// Levels at which a setting can be stored; Unknown is used when none applies.
    /// </summary>
    public enum ConfigLevel
    {
        Server,
        Machine,
        User,
        Unknown,
        // Settings of the application as a whole; stored and looked up like Unknown.
        Application,
        // Used by the personnel card for the dossier root; stored and looked up like Unknown.
        Global
    }
}
