namespace BRANODEX.Domain
{
    /// <summary>
    /// Where an SBR specification stands; All is the filter for every status.
    /// </summary>
    public enum SbrSpecificatieStatus
    {
        All,
        Beschikbaar,
        Gereed,
        Verzonden,
        Actief,
        Geldig,
        Toekomstig,
        Verlopen
    }
}
