namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Numbers differ from Factuurstatus; for example Definitief is 3 here but 2 there. Map by
    /// name, not by casting.
    /// </summary>
    public enum FactuurstatusFilter
    {
        Preconcept = 0,
        Concept = 1,
        Factuur = 2,
        Definitief = 3,
        Verzonden = 4,
        Betaald = 5,
        Alles = 6
    }
}
