namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Alles is 0, so default(Registratiestatus) is Alles rather than a real state.
    /// </summary>
    public enum Registratiestatus
    {
        Alles = 0,
        Openstaand = 1,
        Afgehandeld = 2,
        Afgeboekt = 3,
        MinderGefactureerd = 4,
        MeerGefactureerd = 5,
    }
}
