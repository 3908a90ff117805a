using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values start at 1, so zero names no arrangement type.
    /// </summary>
    public enum Afspraaktype
    {
        Factuurafspraak = 1,

        AbonnementBasisvergoeding = 2,

        AbonnementAllIn = 3
    }
}
