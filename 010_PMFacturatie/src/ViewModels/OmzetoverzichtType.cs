namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The grouping of a revenue overview.
    /// </summary>
    public enum OmzetoverzichtType
    {
        PerWeek,
        PerMaand,
        PerKwartaal,
        PerJaar,
        PerPeriode,
        Relatie,
        Entiteit,
        Declarant
    }

    /// <summary>
    /// The period columns of a revenue overview per relation, entity or declarant.
    /// </summary>
    public enum OmzetoverzichtPeriode
    {
        Geen,
        PerWeek,
        PerMaand,
        PerKwartaal,
        PerJaar
    }
}
