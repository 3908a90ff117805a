namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Standaard is 0, so an unset value means the standard template.
    /// </summary>
    public enum Factuursjabloontype
    {
        Standaard = 0,
        Afspraak = 1,
        Abonnement = 2,
    }
}
