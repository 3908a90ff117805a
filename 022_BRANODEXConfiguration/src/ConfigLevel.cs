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
        Unknown
    }
}
