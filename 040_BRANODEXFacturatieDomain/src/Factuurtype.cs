namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values start at 0, so an unset value reads as Dagregistratiefactuur.
    /// </summary>
    public enum Factuurtype
    {
        Dagregistratiefactuur = 0,
        AfspraakBasisfactuur = 1,
        Afspraakfactuur = 2,
        LosseFactuur = 3
    }
}
