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
        // The SBR report asks for Geldig where the status service answers Actief: one status.
        Geldig = Actief,
        Toekomstig,
        Verlopen
    }
}
