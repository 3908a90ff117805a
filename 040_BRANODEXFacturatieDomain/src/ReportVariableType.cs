namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The groups of report variables a template can choose from; Alles shows every group.
    /// </summary>
    public enum ReportVariableType
    {
        Alles,
        Factuur,
        Klant,
        Entiteit,
        Afspraak,
        Abonnement,
        Datum,
        Email
    }
}
