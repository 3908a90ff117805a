namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Each member names the first amount minus the second, e.g. invoice minus basis.
    /// </summary>
    public enum FactuurverschilFilter
    {
        FactuurMinGrondslag = 0,
        FactuurMinRegistraties = 1,
        GrondslagMinRegistraties = 2,

        // Names the invoicing program uses for these values.
        FactuurMetGrondslag = FactuurMinGrondslag,
        FactuurMetRegistraties = FactuurMinRegistraties,
        GrondslagMetRegistraties = GrondslagMinRegistraties
    }
}
