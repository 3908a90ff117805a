namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The second grouping level of a registrations report.
    /// </summary>
    public enum Subgroepering
    {
        Registratie,
        Werkcode
    }
}
