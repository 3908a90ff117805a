/*
 * Lists agreement kinds with explicit numbers 1 to 12. The alias Abonnement shares value 2 with
 * AbonnementBasisvergoeding, so the two compare equal and convert to the same integer.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    public enum Afspraaktype
    {
        Factuurafspraak = 1,

        AbonnementBasisvergoeding = 2,

        AbonnementAllIn = 3,

        // Names the invoicing program uses for these values.
        Abonnement = AbonnementBasisvergoeding,
        Periodiek = 4,
        AbonnementPeriodiek = 5,
        BeheerAbonnement = 6,
        ServiceAbonnement = 7,
        EenmaligePeriodiekeFactuur = 8,
        PerTermijn = 9,
        FactuurafspraakFactureren = 10,
        FactuurboekAbonnement = 11,
        FactuurboekContractafspraak = 12
    }
}
