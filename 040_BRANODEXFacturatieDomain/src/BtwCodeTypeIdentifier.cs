using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Verlegd is the reverse-charge identifier that BtwTypeBtwCodeAttribute compares.
    /// </summary>
    public enum BtwCodeTypeIdentifier
    {
        Btw = 1,

        Geen = 2,

        Verlegd = 3
    }
}
