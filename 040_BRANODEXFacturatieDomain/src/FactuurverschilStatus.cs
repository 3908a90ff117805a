/*
 * Invoice difference statuses; Alles, at 0, is the default value.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum FactuurverschilStatus
    {
        Alles = 0,
        Afwijkend = 1,
        Minder = 2,
        Meer = 3,
        Gelijk = 4
    }
}
